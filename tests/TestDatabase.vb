Imports System.Data.OleDb
Imports System.IO
Imports Project_SportclubDA
Imports Project_SportclubDATA
Imports Xunit

''' <summary>
''' Makes a new database from Sportclub.sql before the first test, an old one deleted first. The
''' tests share it and clsDatabase's one connection, so they all run in one collection, one at a time.
''' </summary>
Public Class TestDatabase
    Public Sub New()
        File.Delete("Sportclub.mdb")
        clsDatabase.GetDT(File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "Sportclub.sql")))
    End Sub

    ' Adds a member with this surname and gives its id.
    Public Shared Function NieuwLid(ByVal sNaam As String) As String
        clsLidDA.VoegLidToe(New clsLid(sNaam, "An", "2000-01-01", "1", "0470 00 00 00", "an@club.be", False), "1")
        Return clsLidDA.GetLidId(sNaam, "An", "1")
    End Function

    ' Adds a teacher with this surname and gives its id.
    Public Shared Function NieuweLeraar(ByVal sNaam As String) As String
        clsLeraarDA.VoegLeraarToe(New clsLeraar(sNaam, "Tom", "1980-01-01", "1", "0470 00 00 00", "tom@club.be", True), "1")
        Return clsLeraarDA.GetLeraarId(sNaam, "Tom", "1")
    End Function

    ' Adds an activity in a sport category, running from sBegin to sEind, and gives its id.
    Public Shared Function NieuweActiviteit(ByVal sBegin As String, ByVal sEind As String) As String
        clsSportcategorieDA.VoegCategorieToe("Yoga")
        clsDatabase.GetDT("INSERT INTO tblActiviteit(Begindatum,Einddatum,SportcategorieId) Values (?,?,?)",
                          New OleDbParameter("Begindatum", sBegin), New OleDbParameter("Einddatum", sEind),
                          New OleDbParameter("SportcategorieId", clsSportcategorieDA.GetCategorieId("Yoga")))
        Return Convert.ToString(clsDatabase.GetDT("SELECT MAX(ActiviteitId) AS Id FROM tblActiviteit").Rows(0)("Id"))
    End Function

    ' Adds a slot at the first hour and gives its id.
    Public Shared Function NieuwSlot(ByVal sDagId As String, ByVal sLeraarId As String, ByVal sActiviteitId As String) As String
        clsAgendaDA.VoegToe(New clsAgenda(sDagId, sLeraarId, "1", sActiviteitId))
        Return clsAgendaDA.GetMaxAgendaId()
    End Function
End Class

<CollectionDefinition("Database")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of TestDatabase)
End Class

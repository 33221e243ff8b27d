' Reads and writes the tblSportcategorie table, translating between category names and their ids
' for the layers above. Each shared method builds one SQL statement, binds its values as
' positional OleDbParameter objects and runs it through clsDatabase.GetDT, keeping no state
' between calls. Lookups by id or by name take the first row of the result and need a matching row
' to exist.
Imports Project_SportclubDATA
Public Class clsSportcategorieDA
    'ophalen lijst sportcategorie
    Public Shared Function GetSportcategorie() As List(Of clsSportcategorie)
        Dim dt As DataTable
        Dim sSql As String
        Dim ListSport As List(Of clsSportcategorie)
        Dim oSportCat As clsSportcategorie
        Dim sCatNaam As String
        Dim sCatId As String
        ' With no ORDER BY the list follows whatever order the database returns; an empty table
        ' gives an empty list.
        sSql = "SELECT * FROM tblSportcategorie"
        dt = clsDatabase.GetDT(sSql)
        ListSport = New List(Of clsSportcategorie)
        For Each dr As DataRow In dt.Rows
            sCatId = Convert.ToString(dr.Item("SportcategorieId")).Trim
            sCatNaam = Convert.ToString(dr.Item("SportcategorieNaam")).Trim
            'ipv dr(0) meegeven => is wat vaag
            oSportCat = New clsSportcategorie(sCatNaam)
            ' The constructor takes only the name, so the id is assigned afterwards, giving
            ' callers a value to pass to WijzigCategorie and VerwijderCategorie.
            oSportCat.SportCatId = sCatId
            ListSport.Add(oSportCat)
        Next
        Return ListSport
    End Function
    'ophalen naam van categorie
    Public Shared Function GetCategorie(ByVal sCategorieId As String) As String
        Dim sSql As String
        Dim dt As DataTable
        Dim sCategorieNaam As String
        Dim pCategorieId As OleDb.OleDbParameter
        Dim dr As DataRow
        sSql = "SELECT * FROM tblSportcategorie WHERE SportcategorieId =?"
        pCategorieId = New OleDb.OleDbParameter("SportcategorieId", sCategorieId)
        dt = clsDatabase.GetDT(sSql, pCategorieId)
        ' An unknown id makes Rows(0) raise an exception instead of returning an empty name.
        dr = dt.Rows(0)
        sCategorieNaam = Convert.ToString(dr.Item("SportcategorieNaam")).Trim
        Return sCategorieNaam
    End Function
    'ophalen id van categorie
    Public Shared Function GetCategorieId(ByVal sCategorie) As String
        Dim sSql As String
        Dim dt As DataTable
        Dim sCategorieId As String
        Dim pCategorieNaam As OleDb.OleDbParameter
        Dim dr As DataRow
        ' If two categories share a name, the id comes from whichever row is returned first; no
        ' match raises an exception at Rows(0).
        sSql = "SELECT * FROM tblSportCategorie WHERE SportcategorieNaam =?"
        pCategorieNaam = New OleDb.OleDbParameter("SportcategorieNaam", sCategorie)
        dt = clsDatabase.GetDT(sSql, pCategorieNaam)
        dr = dt.Rows(0)
        sCategorieId = Convert.ToString(dr.Item("SportcategorieId")).Trim
        Return sCategorieId
    End Function
    'toevoegen categorie
    Public Shared Sub VoegCategorieToe(ByVal sNaam As String)
        Dim sSql As String
        Dim dt As DataTable
        Dim pCategorieNaam As OleDb.OleDbParameter
        ' Only the name is supplied; the id is left to the database, and GetCategorieId can look
        ' it up afterwards by name.
        sSql = "INSERT INTO tblSportcategorie(SportcategorieNaam) Values (?)"
        pCategorieNaam = New OleDb.OleDbParameter("SportcategorieNaam", sNaam)
        dt = clsDatabase.GetDT(sSql, pCategorieNaam)
    End Sub
    'wijzigen naam van categorie
    Public Shared Sub WijzigCategorie(ByVal sCategorie As String, ByVal sCategorieId As String)
        Dim sSql As String
        Dim dt As DataTable
        Dim pCategorieNaam As OleDb.OleDbParameter
        Dim pCategorieId As OleDb.OleDbParameter
        ' The name parameter is passed before the id because the placeholders are bound in order:
        ' SET first, WHERE second.
        sSql = "UPDATE tblSportcategorie SET SportcategorieNaam=? WHERE SportcategorieId =?"
        pCategorieNaam = New OleDb.OleDbParameter("SportcategorieNaam", sCategorie)
        pCategorieId = New OleDb.OleDbParameter("SportcategorieId", sCategorieId)
        dt = clsDatabase.GetDT(sSql, pCategorieNaam, pCategorieId)
    End Sub
    'verwijderen categorie
    Public Shared Sub VerwijderCategorie(ByVal sCategorieId As String)
        Dim sSql As String
        Dim dt As DataTable
        Dim pCategorieId As OleDb.OleDbParameter
        sSql = "DELETE * FROM tblSportcategorie WHERE SportcategorieId =?"
        pCategorieId = New OleDb.OleDbParameter("SportcategorieId", sCategorieId)
        dt = clsDatabase.GetDT(sSql, pCategorieId)
    End Sub
End Class

' Reads and writes the club schedule in tblAgenda and its enrollment table tblAgendaLid, sending
' every statement, inserts and deletes included, through clsDatabase.GetDT. Each reader builds one
' OleDb parameter per ? marker, runs the query and maps each returned row to a new clsAgenda with
' trimmed string fields; which fields get filled differs per method. Three readers share one
' joined query, whose inner join with tblAgendaLid returns an agenda item only when a member is
' enrolled, and once per enrollment. The count from GetAantalAgendaByAgendaId is how a caller
' decides whether VerwijderAgendaById may remove an item.
Imports System.Data.OleDb
Imports Project_SportclubDATA

Public Class clsAgendaDA

    ''' <summary>
    ''' Haal agenda op van een bepaald DagId.
    ''' </summary>
    ''' <param name="sDatum"></param>
    ''' <param name="sDagId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAgendaDag(ByVal sDatum As String, ByVal sDagId As String) As List(Of clsAgenda)
        Dim dtAgenda As DataTable
        Dim oParam1 As OleDbParameter
        Dim oParam2 As OleDbParameter
        Dim oParam3 As OleDbParameter
        ' The inner joins drop any agenda item with no row in tblAgendaLid, and an item with three
        ' enrolled members comes back as three rows with the same AgendaId. The date test keeps
        ' activities whose begin and end dates enclose sDatum, inclusive at both ends.
        Dim sSQL As String = "SELECT * FROM tblSportcategorie INNER JOIN (tblLeraar INNER JOIN ((tblActiviteit INNER JOIN " _
        & "(prmUur INNER JOIN (prmDag INNER JOIN tblAgenda ON prmDag.DagId = tblAgenda.DagId) ON prmUur.UurId = tblAgenda.UurId) ON " _
        & "tblActiviteit.ActiviteitId = tblAgenda.ActiviteitId) INNER JOIN tblAgendaLid ON tblAgenda.AgendaId = tblAgendaLid.AgendaId) ON " _
        & "tblLeraar.LeraarId = tblAgenda.LeraarId) ON tblSportcategorie.SportcategorieId = tblActiviteit.SportcategorieId " _
        & "WHERE (((tblActiviteit.Begindatum)<=?) AND ((tblActiviteit.Einddatum)>=?) AND ((tblAgenda.DagId) = ?))"

        Dim ltnAgenda As List(Of clsAgenda)
        Dim oAgenda As clsAgenda

        ' These three must be passed in the order Begindatum, Einddatum, DagId to match the
        ' markers.
        oParam1 = New OleDbParameter("tblActiviteit.Begindatum", sDatum)
        ' sDatum is bound twice, once for each date marker, because OleDb matches ? markers by
        ' position only and ignores the parameter names.
        oParam2 = New OleDbParameter("tblActiviteit.Einddatum", sDatum)
        oParam3 = New OleDbParameter("tblAgenda.DagId", sDagId)

        'Uitvoeren query
        dtAgenda = clsDatabase.GetDT(sSQL, oParam1, oParam2, oParam3)
        ' When no row matches, the method returns an empty list, not Nothing.
        ltnAgenda = New List(Of clsAgenda)

        'Lines toevoegen aan listing
        For Each oRow As DataRow In dtAgenda.Rows
            oAgenda = New clsAgenda()
            ' Columns that occur in more than one joined table, such as DagId, come back named
            ' with their table prefix, so these reads must use tblAgenda.DagId and the like.
            oAgenda.Dag = Convert.ToString(oRow("tblAgenda.DagId")).Trim()
            oAgenda.Uur = Convert.ToString(oRow("tblAgenda.UurId")).Trim()
            oAgenda.ActiviteitId = Convert.ToString(oRow("tblAgenda.ActiviteitId")).Trim()
            oAgenda.Id = Convert.ToString(oRow("tblAgenda.AgendaId")).Trim()
            oAgenda.LeraarId = Convert.ToString(oRow("tblAgenda.LeraarId")).Trim()
            ltnAgenda.Add(oAgenda)
        Next

        Return ltnAgenda
    End Function

    ''' <summary>
    ''' Haalt tblagenda element op op basis van een invoer van Id (tblagenda.agendaId)
    ''' </summary>
    ''' <param name="sId"></param>
    ''' <returns>List of AgendaLijst</returns>
    ''' <remarks></remarks>
    Public Shared Function GetAgendaId(sId As String) As List(Of clsAgenda)
        Dim dtAgenda As DataTable
        Dim oParam1 As OleDbParameter
        ' The filter is on ActiviteitId, so sId is taken as an activity id. Only Id is set on each
        ' result, one per agenda row of that activity.
        Dim sSQL As String = "SELECT * FROM tblAgenda WHERE ActiviteitId=?"

        Dim ltnAgenda As List(Of clsAgenda)
        Dim oAgenda As clsAgenda

        oParam1 = New OleDbParameter("ActiviteitId", sId)

        'Uitvoeren query
        dtAgenda = clsDatabase.GetDT(sSQL, oParam1)
        ltnAgenda = New List(Of clsAgenda)

        'Lines toevoegen aan listing
        For Each oRow As DataRow In dtAgenda.Rows
            oAgenda = New clsAgenda()
            oAgenda.Id = Convert.ToString(oRow("AgendaId")).Trim()
            ltnAgenda.Add(oAgenda)
        Next

        Return ltnAgenda
    End Function
    ''' <summary>
    ''' Haalt tblagenda element op op basis van een invoer van LeraarId 
    ''' </summary>
    ''' <param name="sId"></param>
    ''' <returns>List of AgendaLijst</returns>
    ''' <remarks></remarks>
    Public Shared Function GetAgendaLeraarId(sId As String) As List(Of clsAgenda)
        Dim dtAgenda As DataTable
        Dim oParam1 As OleDbParameter
        ' Reads tblAgenda alone, so each of the teacher's items appears once even with no enrolled
        ' members, unlike GetAgendaLeraar. LeraarId is not copied onto the results.
        Dim sSQL As String = "SELECT * FROM tblAgenda WHERE LeraarId=?"

        Dim ltnAgenda As List(Of clsAgenda)
        Dim oAgenda As clsAgenda

        oParam1 = New OleDbParameter("LeraarId", sId)

        'Uitvoeren query
        dtAgenda = clsDatabase.GetDT(sSQL, oParam1)
        ltnAgenda = New List(Of clsAgenda)

        'Lines toevoegen aan listing
        For Each oRow As DataRow In dtAgenda.Rows
            oAgenda = New clsAgenda()
            oAgenda.Id = Convert.ToString(oRow("AgendaId")).Trim()
            oAgenda.Dag = Convert.ToString(oRow("DagId")).Trim()
            oAgenda.ActiviteitId = Convert.ToString(oRow("ActiviteitId")).Trim()
            oAgenda.Uur = Convert.ToString(oRow("UurId")).Trim()
            ltnAgenda.Add(oAgenda)
        Next

        Return ltnAgenda
    End Function

    ''' <summary>
    ''' Agendaitems opzoeken op basis van LidId
    ''' </summary>
    ''' <param name="sId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAgendaLid(ByVal sId As String) As List(Of clsAgenda)
        Dim dtAgenda As DataTable
        Dim oParam As System.Data.OleDb.OleDbParameter
        ' Same join as GetAgendaDag, filtered on the enrolled member instead of date and day. An
        ' item appears once for each tblAgendaLid row of that member pointing to it.
        Dim sSQL As String = "SELECT * FROM tblSportcategorie INNER JOIN (tblLeraar INNER JOIN ((tblActiviteit INNER JOIN " _
        & "(prmUur INNER JOIN (prmDag INNER JOIN tblAgenda ON prmDag.DagId = tblAgenda.DagId) ON prmUur.UurId = tblAgenda.UurId) ON " _
        & "tblActiviteit.ActiviteitId = tblAgenda.ActiviteitId) INNER JOIN tblAgendaLid ON tblAgenda.AgendaId = tblAgendaLid.AgendaId) ON " _
        & "tblLeraar.LeraarId = tblAgenda.LeraarId) ON tblSportcategorie.SportcategorieId = tblActiviteit.SportcategorieId " _
        & "WHERE (tblAgendaLid.LidId = ?)"

        Dim ltnAgenda As List(Of clsAgenda)
        Dim oAgenda As clsAgenda

        oParam = New OleDbParameter("tblAgendaLid.LidId", sId)

        'Uitvoeren query
        dtAgenda = clsDatabase.GetDT(sSQL, oParam)
        ltnAgenda = New List(Of clsAgenda)

        'Lines toevoegen aan listing
        For Each oRow As DataRow In dtAgenda.Rows
            oAgenda = New clsAgenda()
            oAgenda.Dag = Convert.ToString(oRow("tblAgenda.DagId")).Trim()
            oAgenda.Uur = Convert.ToString(oRow("tblAgenda.UurId")).Trim()
            oAgenda.ActiviteitId = Convert.ToString(oRow("tblAgenda.ActiviteitId")).Trim()
            oAgenda.Id = Convert.ToString(oRow("tblAgenda.AgendaId")).Trim()
            oAgenda.LeraarId = Convert.ToString(oRow("tblAgenda.LeraarId")).Trim()
            ltnAgenda.Add(oAgenda)
        Next

        Return ltnAgenda
    End Function

    ''' <summary>
    ''' Agendaitems opzoeken op basis van LeraarId
    ''' </summary>
    ''' <param name="sId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAgendaLeraar(ByVal sId As String) As List(Of clsAgenda)
        Dim dtAgenda As DataTable
        Dim oParam As System.Data.OleDb.OleDbParameter
        ' Because of the join with tblAgendaLid, a teacher's item with no enrolled members is left
        ' out and an item with N members is returned N times. GetAgendaLeraarId returns each item
        ' once instead.
        Dim sSQL As String = "SELECT * FROM tblSportcategorie INNER JOIN (tblLeraar INNER JOIN ((tblActiviteit INNER JOIN " _
        & "(prmUur INNER JOIN (prmDag INNER JOIN tblAgenda ON prmDag.DagId = tblAgenda.DagId) ON prmUur.UurId = tblAgenda.UurId) ON " _
        & "tblActiviteit.ActiviteitId = tblAgenda.ActiviteitId) INNER JOIN tblAgendaLid ON tblAgenda.AgendaId = tblAgendaLid.AgendaId) ON " _
        & "tblLeraar.LeraarId = tblAgenda.LeraarId) ON tblSportcategorie.SportcategorieId = tblActiviteit.SportcategorieId " _
        & "WHERE (tblAgenda.LeraarId = ?)"

        Dim ltnAgenda As List(Of clsAgenda)
        Dim oAgenda As clsAgenda

        oParam = New OleDbParameter("tblAgenda.LeraarId", sId)

        'Uitvoeren query
        dtAgenda = clsDatabase.GetDT(sSQL, oParam)
        ltnAgenda = New List(Of clsAgenda)

        'Lines toevoegen aan listing
        For Each oRow As DataRow In dtAgenda.Rows
            oAgenda = New clsAgenda()
            oAgenda.Dag = Convert.ToString(oRow("tblAgenda.DagId")).Trim()
            oAgenda.Uur = Convert.ToString(oRow("tblAgenda.UurId")).Trim()
            oAgenda.ActiviteitId = Convert.ToString(oRow("tblAgenda.ActiviteitId")).Trim()
            oAgenda.Id = Convert.ToString(oRow("tblAgenda.AgendaId")).Trim()
            oAgenda.LeraarId = Convert.ToString(oRow("tblAgenda.LeraarId")).Trim()
            ltnAgenda.Add(oAgenda)
        Next

        Return ltnAgenda
    End Function


    'Voeg Agenda toe
    Public Shared Sub VoegToe(ByVal oAgenda As clsAgenda)
        Dim dtAgenda As DataTable
        Dim oParCol1 As OleDbParameter
        Dim oParCol2 As OleDbParameter
        Dim oParCol3 As OleDbParameter
        Dim oParCol4 As OleDbParameter
        ' AgendaId is not supplied here. The four parameters below must stay in the column order
        ' DagId, UurId, LeraarId, ActiviteitId, because markers bind by position.
        Dim sSQL As String = "INSERT INTO tblAgenda(DagId,UurId,LeraarId,ActiviteitId) Values (?,?,?,?)"

        oParCol1 = New OleDbParameter("DagId", oAgenda.Dag)
        oParCol2 = New OleDbParameter("UurId", oAgenda.Uur)
        oParCol3 = New OleDbParameter("LeraarId", oAgenda.LeraarId)
        oParCol4 = New OleDbParameter("ActiviteitId", oAgenda.ActiviteitId)

        dtAgenda = clsDatabase.GetDT(sSQL, oParCol1, oParCol2, oParCol3, oParCol4)

    End Sub

    ''' <summary>
    ''' Haal het laatste id van de agendaId op voor het aanmaken van een nieuwe AgendaId
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetMaxAgendaId() As String
        Dim dtAgenda As DataTable
        Dim oRow As DataRow
        ' MAX over the whole table returns one row even when the table is empty, so Rows(0)
        ' exists. In that case the value is a database null rather than a number.
        Dim sSQL As String = "SELECT MAX(tblAgenda.AgendaId) AS MaxAgendaId FROM tblAgenda"


        dtAgenda = clsDatabase.GetDT(sSQL)

        oRow = dtAgenda.Rows(0)
        GetMaxAgendaId = Convert.ToString(oRow("MaxAgendaId"))


    End Function


    'Verwijder activiteit
    Public Shared Sub VerwijderActiviteit(ByVal sActId As String)
        'Variabelen
        Dim dtAgenda As DataTable
        Dim oParCol As OleDbParameter
        ' Removes every schedule row of the activity. Enrollment rows in tblAgendaLid that point
        ' to those AgendaIds are not touched here.
        Dim sSQL As String = "DELETE * FROM tblAgenda WHERE tblAgenda.ActiviteitId=?"

        oParCol = New OleDbParameter("tblAgenda.ActiviteitId", sActId)

        dtAgenda = clsDatabase.GetDT(sSQL, oParCol)
    End Sub
    'Verwijder agenda-items van een leraar
    Public Shared Sub VerwijderAgenda(ByVal sLeraarId As String)
        'Variabelen
        Dim dtAgenda As DataTable
        Dim oParCol As OleDbParameter
        ' Works like VerwijderActiviteit but is keyed on the teacher, removing all of that
        ' teacher's schedule rows whether members are enrolled or not.
        Dim sSQL As String = "DELETE * FROM tblAgenda WHERE tblAgenda.LeraarId=?"

        oParCol = New OleDbParameter("tblAgenda.LeraarId", sLeraarId)

        dtAgenda = clsDatabase.GetDT(sSQL, oParCol)
    End Sub

    ''' <summary>
    ''' Alle AgendaItems ophalen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAlleAgendaItems() As List(Of clsAgenda)
        Dim dtAgenda As DataTable
        ' An unfiltered read of tblAgenda has no join prefixes, so columns are read by their plain
        ' names and each item appears exactly once, enrolled or not.
        Dim sSQL As String = "SELECT * FROM tblAgenda"

        Dim ltnAgenda As List(Of clsAgenda)
        Dim oAgenda As clsAgenda

        'Uitvoeren query
        dtAgenda = clsDatabase.GetDT(sSQL)
        ltnAgenda = New List(Of clsAgenda)

        'Lines toevoegen aan listing
        For Each oRow As DataRow In dtAgenda.Rows
            oAgenda = New clsAgenda()
            oAgenda.Dag = Convert.ToString(oRow("DagId")).Trim()
            oAgenda.Uur = Convert.ToString(oRow("UurId")).Trim()
            oAgenda.ActiviteitId = Convert.ToString(oRow("ActiviteitId")).Trim()
            oAgenda.Id = Convert.ToString(oRow("AgendaId")).Trim()
            oAgenda.LeraarId = Convert.ToString(oRow("LeraarId")).Trim()
            ltnAgenda.Add(oAgenda)
        Next

        Return ltnAgenda
    End Function

    ''' <summary>
    ''' Haal het AgendaId op van een agendaLidId waar je op klikt 
    ''' </summary>
    ''' <param name="sId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAgendaIdByAgendaLidId(ByVal sId As String) As String
        Dim dtAgenda As DataTable
        Dim oParam1 As System.Data.OleDb.OleDbParameter
        ' Looks up the parent AgendaId of one enrollment. Rows(0) throws when sId matches no
        ' AgendaLidId, so an unknown id does not produce an empty result.
        Dim sSQL As String = "SELECT AgendaId FROM tblAgendaLid where AgendaLidId=?"
        Dim oRow As DataRow

        oParam1 = New OleDbParameter("tblAgendaLid.AgendaLidId", sId)

        dtAgenda = clsDatabase.GetDT(sSQL, oParam1)

        oRow = dtAgenda.Rows(0)
        GetAgendaIdByAgendaLidId = Convert.ToString(oRow("AgendaId"))

    End Function

    ''' <summary>
    ''' Indien er geen lid in het agendaLid tabel is met hetzelfde AgendaId, mag de info vanuit tblAgenda verwijderd worden
    ''' </summary>
    ''' <param name="sAgendaId"></param>
    ''' <remarks></remarks>
    Public Shared Function GetAantalAgendaByAgendaId(ByVal sAgendaId As String) As String
        Dim dtAgenda As DataTable
        Dim oParam1 As System.Data.OleDb.OleDbParameter
        ' COUNT always yields exactly one row, with 0 when no enrollment references sAgendaId, so
        ' Rows(0) is present even for unknown ids. The number is returned as text, for example
        ' "0".
        Dim sSQL As String = "SELECT Count(tblAgendaLid.AgendaId) AS AantalVanAgendaId FROM tblAgendaLid WHERE AgendaId = ?"

        Dim oRow As DataRow

        oParam1 = New OleDbParameter("tblAgendaLid.AgendaId", sAgendaId)

        dtAgenda = clsDatabase.GetDT(sSQL, oParam1)

        oRow = dtAgenda.Rows(0)
        GetAantalAgendaByAgendaId = Convert.ToString(oRow("AantalVanAgendaId"))

    End Function

    ''' <summary>
    ''' Verwijder een element in AgendaItems (tblagenda) op basis van het AgendaId 
    ''' </summary>
    ''' <param name="sAgendaId"></param>
    ''' <remarks></remarks>
    Public Shared Sub VerwijderAgendaById(ByVal sAgendaId As String)
        'Variabelen
        Dim dtAgenda As DataTable
        Dim oParCol As OleDbParameter
        ' Deletes only the tblAgenda row, and any tblAgendaLid rows with this AgendaId remain. A
        ' count of 0 from GetAantalAgendaByAgendaId shows that none would be left behind.
        Dim sSQL As String = "DELETE * FROM tblAgenda WHERE AgendaId=?"

        oParCol = New OleDbParameter("AgendaId", sAgendaId)

        dtAgenda = clsDatabase.GetDT(sSQL, oParCol)
    End Sub

End Class

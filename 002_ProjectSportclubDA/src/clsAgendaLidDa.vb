Imports System.Data.OleDb
Imports Project_SportclubDATA

''' <summary>
''' Data access for tblAgendaLid, which links a member (LidId) to a schedule slot (AgendaId).
''' </summary>
Public Class clsAgendaLidDa

    ''' <summary>
    ''' Haal een bepaalde agendalid op
    ''' </summary>
    ''' <param name="sId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAgendaLid(ByVal sId As String) As clsAgendaLid
        Dim dtAgendaLid As DataTable
        Dim oParam As System.Data.OleDb.OleDbParameter
        Dim oRow As DataRow
        ' Filters on AgendaLidId; Rows(0) throws when there is none. AgendaId is not copied onto
        ' the result.
        Dim sSQL As String = "SELECT * FROM tblAgendaLid WHERE AgendaLidID=?"
        Dim oAgendaLid As clsAgendaLid

        oParam = New OleDbParameter("AgendaLidId", sId)


        dtAgendaLid = clsDatabase.GetDT(sSQL, oParam)

        oRow = dtAgendaLid.Rows(0)
        oAgendaLid = New clsAgendaLid()
        oAgendaLid.AgendaLidId = Convert.ToString(oRow("AgendaLidId")).Trim()
        oAgendaLid.IsBetaald = Convert.ToString(oRow("Betaald")).Trim()
        oAgendaLid.LidId = Convert.ToString(oRow("LidId")).Trim()


        Return oAgendaLid
    End Function


    'Verwijder tblagendalid-inschrijvingen
    Public Shared Sub VerwijderLidAgenda(ByVal sId As String)

        Dim dtAgendaLid As DataTable
        Dim oParCol As OleDbParameter
        ' Removes every sign-up of the member across all slots.
        Dim sSQL As String = "DELETE * FROM tblAgendaLid WHERE tblAgendaLid.LidId =?"

        oParCol = New OleDbParameter("tblAgendaLid.LidId", sId)

        dtAgendaLid = clsDatabase.GetDT(sSQL, oParCol)
    End Sub
    ''' <summary>
    ''' agendaItems uit tblagendalid verwijderen wanneer lid ze uitschrijft.
    ''' </summary>
    ''' <param name="sId"></param>
    ''' <remarks></remarks>
    Public Shared Sub VerwijderAgendaItem(ByVal sId As String)

        Dim dtAgendaLid As DataTable
        Dim oParCol As OleDbParameter
        ' Removes every sign-up for the slot, for all members at once.
        Dim sSQL As String = "DELETE * FROM tblAgendaLid WHERE AgendaId =?"

        oParCol = New OleDbParameter("AgendaId", sId)

        dtAgendaLid = clsDatabase.GetDT(sSQL, oParCol)
    End Sub


    ''' <summary>
    ''' Tblagendalid items verwijderen op basis van het AgendaLidId
    ''' </summary>
    ''' <param name="sId"></param>
    ''' <remarks></remarks>
    Public Shared Sub VerwijderAgendaLid(ByVal sId As String)

        Dim dtAgendaLid As DataTable
        Dim oParCol As OleDbParameter
        ' Removes exactly one sign-up, identified by its own id.
        Dim sSQL As String = "DELETE * FROM tblAgendaLid WHERE AgendaLidId =?"

        oParCol = New OleDbParameter("AgendaLidId", sId)

        dtAgendaLid = clsDatabase.GetDT(sSQL, oParCol)
    End Sub

    'Nieuw tblagendalid-inschrijving
    Public Shared Sub NieuwAgendaLid(ByVal sAgendaId As String, ByVal sLidId As String)
        Dim dtAgendaLid As DataTable
        Dim oAgendaId As OleDbParameter
        Dim oLidId As OleDbParameter

        Dim sSQL As String = "INSERT INTO tblAgendaLid(AgendaId,LidId) Values (?,?)"

        oAgendaId = New OleDbParameter("AgendaId", sAgendaId)
        oLidId = New OleDbParameter("LidId", sLidId)

        dtAgendaLid = clsDatabase.GetDT(sSQL, oAgendaId, oLidId)

    End Sub


    ''' <summary>
    ''' Haal de agendaitems op a.d.h.v. LidId 
    ''' </summary>
    ''' <param name="sId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAgendaItemsByLidId(ByVal sId As String) As List(Of clsAgenda)
        Dim dtAgendaLid As DataTable
        Dim oParam1 As System.Data.OleDb.OleDbParameter
        ' Only AgendaId occurs in both tables, so the other columns keep their plain names. Id is
        ' left unset on each result.
        Dim sSQL As String = "SELECT * FROM tblAgenda INNER JOIN tblAgendaLid ON tblAgenda.AgendaId = tblAgendaLid.AgendaId WHERE tblAgendaLid.LidId = ?"

        Dim ltnAgenda As List(Of clsAgenda)
        Dim oAgenda As clsAgenda

        oParam1 = New OleDbParameter("tblAgendaLid.LidId", sId)

        'Uitvoeren query
        dtAgendaLid = clsDatabase.GetDT(sSQL, oParam1)
        ltnAgenda = New List(Of clsAgenda)

        'Lines toevoegen aan listing
        For Each oRow As DataRow In dtAgendaLid.Rows
            oAgenda = New clsAgenda()
            oAgenda.ActiviteitId = Convert.ToString(oRow("ActiviteitId")).Trim()
            oAgenda.Dag = Convert.ToString(oRow("DagId")).Trim()
            oAgenda.LeraarId = Convert.ToString(oRow("LeraarId")).Trim()
            oAgenda.Uur = Convert.ToString(oRow("UurId")).Trim()
            ltnAgenda.Add(oAgenda)
        Next

        Return ltnAgenda

    End Function

    ''' <summary>
    ''' Haal alle item uit tblagendalid
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAlleItems() As List(Of clsAgendaLid)
        Dim dtAgendaLid As DataTable
        Dim sSQL As String = "SELECT * FROM tblAgendaLid"

        Dim ltnAgendaLid As List(Of clsAgendaLid)
        Dim oAgendaLid As clsAgendaLid

        'Uitvoeren query
        dtAgendaLid = clsDatabase.GetDT(sSQL)
        ltnAgendaLid = New List(Of clsAgendaLid)

        'Lines toevoegen aan listing
        For Each oRow As DataRow In dtAgendaLid.Rows
            oAgendaLid = New clsAgendaLid()
            oAgendaLid.AgendaId = Convert.ToString(oRow("AgendaId")).Trim()
            oAgendaLid.AgendaLidId = Convert.ToString(oRow("AgendaLidId")).Trim()
            ' CBool accepts the "True"/"False" text of a Yes/No value. A NULL Betaald becomes an
            ' empty string, which CBool rejects with an InvalidCastException.
            oAgendaLid.IsBetaald = CBool(Convert.ToString(oRow("Betaald")).Trim())
            oAgendaLid.LidId = Convert.ToString(oRow("LidId")).Trim()
            ltnAgendaLid.Add(oAgendaLid)
        Next

        Return ltnAgendaLid
    End Function


    Public Shared Function GetAantalInschrijvingen(ByVal sAgendaId As String) As String
        Dim dtAgendaLid As DataTable
        Dim oParam1 As System.Data.OleDb.OleDbParameter
        ' Returns the count as text, "0" when the slot has no sign-ups.
        Dim sSQL As String = "SELECT Count(AgendaId) AS AantalVanAgendaId FROM tblAgendaLid WHERE AgendaId = ?"
        Dim oRow As DataRow

        oParam1 = New OleDbParameter("AgendaId", sAgendaId)

        dtAgendaLid = clsDatabase.GetDT(sSQL, oParam1)

        oRow = dtAgendaLid.Rows(0)
        GetAantalInschrijvingen = Convert.ToString(oRow("AantalVanAgendaId")).Trim()

    End Function

End Class

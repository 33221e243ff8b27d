' Reads municipality records from tblGemeente through clsDatabase.GetDT and turns rows into
' clsGemeente objects or a single id. Each lookup builds its SQL text and passes the search value
' as a positional OleDb parameter. Every text field is trimmed, and Convert.ToString turns a NULL
' column into an empty string. The single-record lookups read only the first row returned, so a
' search with no match makes Rows(0) throw.
Imports Project_SportclubDATA
Imports System.Data.OleDb

Public Class clsGemeenteDA

    ' Leest de gemeente van een gemeenteId
    Public Shared Function GetGemeente(ByVal sGemeenteId As String) As clsGemeente
        Dim dt As DataTable
        Dim gemeente As clsGemeente
        Dim row As DataRow
        Dim GemeenteIdParam As OleDbParameter
        Dim sqlGemeente As String

        sqlGemeente = "SELECT * FROM tblGemeente WHERE GemeenteId =?"
        GemeenteIdParam = New OleDbParameter("gemeenteId", sGemeenteId)
        ' The id goes in as a parameter rather than being concatenated into the SQL, so the value
        ' is bound to the single placeholder.
        dt = clsDatabase.GetDT(sqlGemeente, New OleDbParameter() {GemeenteIdParam})
        ' With no matching id the table has no rows and Rows(0) throws, so callers must pass an
        ' existing id.
        row = dt.Rows(0)

        ' Only name, country and postcode are copied here; GemeenteId is not set on the returned
        ' object, unlike in GetAllGemeenten.
        gemeente = New clsGemeente
        gemeente.Gemeente = (Convert.ToString(row("Gemeente"))).Trim
        gemeente.Land = (Convert.ToString(row("Land"))).Trim
        gemeente.Postcode = (Convert.ToString(row("Postcode"))).Trim

        Return gemeente
    End Function

    'Geeft de GemeenteId terug , gegeven een gemeente naam
    Public Shared Function GetGemeenteId(ByVal sGemeente As String) As String
        Dim dt As DataTable
        Dim row As DataRow
        Dim sGemeenteID As String
        Dim sqlGemeente As String
        Dim GemeenteParam As OleDbParameter

        sqlGemeente = "SELECT * FROM tblGemeente WHERE gemeente =?"
        GemeenteParam = New OleDbParameter("gemeente", sGemeente)
        dt = clsDatabase.GetDT(sqlGemeente, New OleDbParameter() {GemeenteParam})
        ' If several rows share the same name, the id of the first returned row is used; a name
        ' that is not found makes Rows(0) throw.
        row = dt.Rows(0)

        sGemeenteID = (Convert.ToString(row("GemeenteId"))).Trim
        Return sGemeenteID
    End Function

    'Geeft een list terug van alle gemeenten.
    Public Shared Function GetAllGemeenten() As List(Of clsGemeente)
        Dim gemeenteLijst As List(Of clsGemeente)
        Dim gemeente As clsGemeente
        Dim sqlGemeente As String
        Dim dt As DataTable
        Dim row As DataRow
        Dim sGId As String
        Dim sGland As String
        Dim sGpost As String
        Dim sGemeente As String

        ' There is no ORDER BY, so the list follows whatever order the database returns; an empty
        ' table yields an empty list rather than an error.
        sqlGemeente = "SELECT * FROM tblGemeente"

        dt = clsDatabase.GetDT(sqlGemeente)

        gemeenteLijst = New List(Of clsGemeente)
        For Each row In dt.Rows
            sGemeente = (Convert.ToString(row("Gemeente"))).Trim
            sGpost = (Convert.ToString(row("Postcode"))).Trim
            sGland = (Convert.ToString(row("Land"))).Trim
            sGId = (Convert.ToString(row("GemeenteID"))).Trim

            gemeente = New clsGemeente
            gemeente.Gemeente = sGemeente
            gemeente.Postcode = sGpost
            gemeente.GemeenteId = sGId
            gemeente.Land = sGland

            gemeenteLijst.Add(gemeente)
        Next
        Return gemeenteLijst
    End Function
End Class

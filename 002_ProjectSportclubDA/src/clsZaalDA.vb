' Gives the rest of the program access to the tblZaal table of halls: listing them, looking a hall
' up by id or by name, and adding, renaming or deleting one. Every shared method builds a single
' SQL statement with positional ? placeholders, binds OleDbParameter values in that order and runs
' it through clsDatabase.GetDT, so nothing is cached between calls. The single-value lookups read
' the first row and need a matching hall to exist.
Imports Project_SportclubDATA
Public Class clsZaalDA
    'methode om lijst zalen op te halen
    Public Shared Function GetAlleZalen() As List(Of clsZaal)
        Dim dt As DataTable
        Dim sSql As String
        Dim ListZaal As List(Of clsZaal)
        Dim oZaal As clsZaal
        Dim sZaalNaam As String
        Dim sZaalId As String
        ' With no ORDER BY the halls come in the order the database returns them; an empty table
        ' gives an empty list.
        sSql = "SELECT * FROM tblZaal"
        dt = clsDatabase.GetDT(sSql)
        ListZaal = New List(Of clsZaal)
        For Each dr As DataRow In dt.Rows
            sZaalId = Convert.ToString(dr.Item("ZaalId")).Trim
            sZaalNaam = Convert.ToString(dr.Item("ZaalNaam")).Trim
            'ipv dr(0) meegeven => is wat vaag
            oZaal = New clsZaal(sZaalNaam)
            ' The id is set after construction because the constructor takes only the name;
            ' callers need it for WijzigZaal and VerwijderZaal.
            oZaal.ZaalId = sZaalId
            ListZaal.Add(oZaal)
        Next
        Return ListZaal
    End Function
    'methode om een zaal te wijzigen
    Public Shared Sub WijzigZaal(ByVal sZaal As String, ByVal sZaalId As String)
        Dim sSql As String
        Dim dt As DataTable
        Dim pZaal As OleDb.OleDbParameter
        Dim pZaalId As OleDb.OleDbParameter
        ' ZaalNaam is passed first and ZaalId second to match the order of the placeholders.
        sSql = "UPDATE tblZaal SET ZaalNaam=? WHERE ZaalId =?"
        pZaal = New OleDb.OleDbParameter("ZaalNaam", sZaal)
        pZaalId = New OleDb.OleDbParameter("ZaalId", sZaalId)
        dt = clsDatabase.GetDT(sSql, pZaal, pZaalId)
    End Sub
    'methode om een zaal te verwijderen
    Public Shared Sub VerwijderZaal(ByVal sZaalId As String)
        Dim sSql As String
        Dim dt As DataTable
        Dim pZaalId As OleDb.OleDbParameter
        sSql = "DELETE * FROM tblZaal WHERE ZaalId =?"
        pZaalId = New OleDb.OleDbParameter("ZaalId", sZaalId)
        dt = clsDatabase.GetDT(sSql, pZaalId)
    End Sub
    'methode om de naam van de zaal op te halen op basis van zaalId
    Public Shared Function GetZaal(ByVal sZaalId As String) As String
        Dim sSql As String
        Dim dt As DataTable
        Dim sZaal As String
        Dim pZaalId As OleDb.OleDbParameter
        Dim dr As DataRow
        sSql = "SELECT * FROM tblZaal WHERE ZaalId =?"
        pZaalId = New OleDb.OleDbParameter("ZaalId", sZaalId)
        dt = clsDatabase.GetDT(sSql, pZaalId)
        ' An unknown id makes Rows(0) raise an exception.
        dr = dt.Rows(0)
        sZaal = Convert.ToString(dr.Item("ZaalNaam")).Trim
        Return sZaal
    End Function
    'methode die het id van een zaal ophaalt op basis van de naam.
    Public Shared Function GetZaalId(ByVal sZaal) As String
        Dim sSql As String
        Dim dt As DataTable
        Dim sZaalId As String
        Dim pZaal As OleDb.OleDbParameter
        Dim dr As DataRow
        sSql = "SELECT * FROM tblZaal WHERE ZaalNaam =?"
        pZaal = New OleDb.OleDbParameter("ZaalNaam", sZaal)
        dt = clsDatabase.GetDT(sSql, pZaal)
        ' If two halls share a name the id comes from the first row returned; no match raises an
        ' exception.
        dr = dt.Rows(0)
        sZaalId = Convert.ToString(dr.Item("ZaalId")).Trim
        Return sZaalId
    End Function
    'methode voor toevoegen van een zaal
    Public Shared Sub VoegZaalToe(ByVal sNaam As String)
        Dim sSql As String
        Dim dt As DataTable
        Dim pZaal As OleDb.OleDbParameter
        ' The new ZaalId is not returned; GetZaalId can find it by name afterwards.
        sSql = "INSERT INTO tblZaal(ZaalNaam) Values (?)"
        pZaal = New OleDb.OleDbParameter("ZaalNaam", sNaam)
        dt = clsDatabase.GetDT(sSql, pZaal)
    End Sub

End Class

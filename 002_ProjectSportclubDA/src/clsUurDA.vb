' Reads the prmUur table of time slots and converts between a slot id and its time of day. Stored
' Uur values are read as text, parsed with CDate and rebuilt as zero-padded hour and minute, with
' "h" as separator in GetUur and ":" in GetUren. GetUurId goes the other way, matching a time
' value against the stored column.
Imports Project_SportclubDATA
Public Class clsUurDA
    'methode die uur ophaalt op basis van id en dan het uur teruggeeft in uuhmm formaat
    Public Shared Function GetUur(ByVal sUurId As String) As String
        Dim sSql As String
        Dim dt As DataTable
        Dim pId As OleDb.OleDbParameter
        Dim dr As DataRow
        Dim sMinuut As String
        Dim sUur As String
        Dim sReturnUur As String
        sSql = "SELECT * FROM prmUur WHERE UurId=?"
        pId = New OleDb.OleDbParameter("UurId", sUurId)
        dt = clsDatabase.GetDT(sSql, pId)
        dr = dt.Rows(0)
        ' CDate parses the stored text using the current culture; only Hour and Minute are kept,
        ' so any date part or seconds are dropped.
        sUur = CStr(CDate(Convert.ToString(dr.Item("Uur")).Trim).Hour)
        sMinuut = CStr(CDate(Convert.ToString(dr.Item("Uur")).Trim).Minute)
        ' Padding makes both parts two digits, e.g. 9:05 gives "9" and "5", padded to "09" and
        ' "05", so the result is "09h05".
        If sUur.Length = 1 Then
            sUur = "0" & sUur
        End If
        If sMinuut.Length = 1 Then
            sMinuut = "0" & sMinuut
        End If
        sReturnUur = sUur & "h" & sMinuut
        Return sReturnUur
    End Function
    'methode die de uurId ophaalt gebaseerd op uur
    Public Shared Function GetUurId(ByVal sUur As String) As String
        Dim sSql As String
        Dim dt As DataTable
        Dim pUur As OleDb.OleDbParameter
        Dim dr As DataRow
        Dim sUurId As String
        sSql = "SELECT * FROM prmUur WHERE Uur=?"
        ' The value is compared with the Uur column and has to match the stored time.
        pUur = New OleDb.OleDbParameter("Uur", sUur)
        dt = clsDatabase.GetDT(sSql, pUur)
        ' With no exact match Rows(0) raises an exception.
        dr = dt.Rows(0)
        sUurId = Convert.ToString(dr.Item("UurId")).Trim
        Return sUurId
    End Function
    'methode die een lijst van uren ophaalt
    Public Shared Function GetUren() As List(Of clsUur)
        Dim dt As DataTable
        Dim sSql As String
        Dim listUur As List(Of clsUur)
        Dim oUur As clsUur
        Dim sMinuut As String
        Dim sUur As String
        sSql = "SELECT * FROM prmUur"
        dt = clsDatabase.GetDT(sSql)
        listUur = New List(Of clsUur)
        For Each dr As DataRow In dt.Rows
            oUur = New clsUur
            sUur = CStr(CDate(Convert.ToString(dr.Item("Uur")).Trim).Hour)
            sMinuut = CStr(CDate(Convert.ToString(dr.Item("Uur")).Trim).Minute)
            If sUur.Length = 1 Then
                sUur = "0" & sUur
            End If
            If sMinuut.Length = 1 Then
                sMinuut = "0" & sMinuut
            End If
            ' The same 9:05 slot appears here as "09:05", unlike the "09h05" form from GetUur.
            oUur.Uur = sUur & ":" & sMinuut
            oUur.UurId = Convert.ToString(dr.Item("UurId")).Trim
            listUur.Add(oUur)
        Next
        Return listUur
    End Function
End Class

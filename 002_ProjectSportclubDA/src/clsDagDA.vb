' Translates between day ids and day names in the prmDag table and lists all days. GetDag and
' GetDagId are inverse lookups. Each reads only the first matching row and throws when none
' exists.
Imports System.Data.OleDb
Imports Project_SportclubDATA

Public Class clsDagDA

    ''' <summary>
    ''' Haal de dag op a.d.h.v. een dagId
    ''' </summary>
    ''' <param name="sDagId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDag(ByVal sDagId As String) As String
        Dim dtDag As DataTable
        Dim oParam As System.Data.OleDb.OleDbParameter
        Dim oRow As DataRow
        Dim sSQL As String = "SELECT * FROM prmDag WHERE DagId=?"

        oParam = New OleDbParameter("DagId", sDagId)


        dtDag = clsDatabase.GetDT(sSQL, oParam)

        ' Rows(0) raises an exception for a DagId that is not in prmDag; the method returns no
        ' empty default.
        oRow = dtDag.Rows(0)
        GetDag = Convert.ToString(oRow("Dag")).Trim()
    End Function

    'Haal de dag op a.d.h.v. de dagnaam
    Public Shared Function GetDagId(ByVal sDag As String) As String
        Dim dtDag As DataTable
        Dim oParam As System.Data.OleDb.OleDbParameter
        Dim oRow As DataRow
        Dim sSQL As String = "SELECT * FROM prmDag WHERE Dag=?"

        oParam = New OleDbParameter("Dag", sDag)


        dtDag = clsDatabase.GetDT(sSQL, oParam)

        oRow = dtDag.Rows(0)
        GetDagId = Convert.ToString(oRow("DagId")).Trim()
    End Function

    ''' <summary>
    ''' The query has no ORDER BY, so days come back in whatever order the database returns them,
    ''' not sorted by DagId.
    ''' </summary>
    Public Shared Function GetDagen() As List(Of clsDag)
        Dim dtDagen As DataTable
        Dim sSQL As String = "SELECT * FROM prmDag"

        Dim ltnDagen As List(Of clsDag)
        Dim oDag As clsDag

        'Uitvoeren query
        dtDagen = clsDatabase.GetDT(sSQL)
        ltnDagen = New List(Of clsDag)

        'Lines toevoegen aan listing
        For Each oRow As DataRow In dtDagen.Rows
            oDag = New clsDag()
            oDag.Dag = Convert.ToString(oRow("Dag")).Trim()
            oDag.DagId = Convert.ToString(oRow("DagId")).Trim()
            ltnDagen.Add(oDag)
        Next

        Return ltnDagen
    End Function
End Class

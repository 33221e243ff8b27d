Imports System.Data.OleDb
''' <summary>
''' Runs the SQL of every DA class, SELECT, INSERT, UPDATE and DELETE alike, against the database
''' that My.Settings.Connectionstring names, on one shared connection.
''' </summary>
Public Class clsDatabase
    Private Shared moConnection As New OleDbConnection(My.Settings.Connectionstring)

    ''' <summary>
    ''' The parameters are added in the order given, which is the order of the markers in sSQL.
    ''' INSERT, UPDATE and DELETE give an empty table.
    ''' </summary>
    Public Shared Function GetDT(ByVal sSQL As String, ByVal ParamArray aParams As OleDbParameter()) As DataTable
        Dim oCommand As OleDbCommand
        Dim oAdapter As OleDbDataAdapter
        Dim dt As DataTable
        If moConnection.State <> ConnectionState.Open Then
            moConnection.Open()
        End If
        oCommand = New OleDbCommand(sSQL, moConnection)
        oCommand.Parameters.AddRange(aParams)
        oAdapter = New OleDbDataAdapter(oCommand)
        dt = New DataTable
        oAdapter.Fill(dt)
        ' The connection stays open between calls when KeepConOpen is set.
        If Not My.Settings.KeepConOpen Then
            moConnection.Close()
        End If
        Return dt
    End Function
End Class

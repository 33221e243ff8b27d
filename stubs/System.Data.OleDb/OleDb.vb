' Stands in for the Access (Jet) OLE DB provider on machines that lack it. Only the members that the
' project calls are here; they hand the SQL to SQLite, on the file that the connection string's
' Data Source names, and behave as Access does where the project's SQL relies on it.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Namespace Global.System.Data.OleDb

    ' The name plays no part: the markers are bound by position.
    Public Class OleDbParameter
        Public Property Value As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbConnection
        Friend ReadOnly SqliteConnection As SqliteConnection

        ' The Provider part is left aside; Data Source is the database file, relative to the
        ' current folder.
        Public Sub New(ByVal connectionString As String)
            Dim oBuilder As New DbConnectionStringBuilder With {.ConnectionString = connectionString}
            SqliteConnection = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = CStr(oBuilder("Data Source"))}.ToString())
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return SqliteConnection.State
            End Get
        End Property

        Public Sub Open()
            SqliteConnection.Open()
        End Sub

        Public Sub Close()
            SqliteConnection.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New List(Of OleDbParameter)

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        ''' <summary>
        ''' Runs the command and adds its rows to the table; INSERT, UPDATE and DELETE add none.
        ''' </summary>
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Dim oCommand As SqliteCommand = SelectCommand.Connection.SqliteConnection.CreateCommand()
            Dim iMarker As Integer = 0
            ' Access's DELETE * FROM is DELETE FROM. The ? and @name markers are bound by position,
            ' in the order the parameters were added; their names play no part.
            oCommand.CommandText = Regex.Replace(Regex.Replace(SelectCommand.CommandText, "^\s*DELETE\s+\*", "DELETE", RegexOptions.IgnoreCase),
                                                 "'[^']*'|\?|@\w+",
                                                 Function(m)
                                                     If m.Value.StartsWith("'") Then Return m.Value
                                                     iMarker += 1
                                                     Return "@p" & iMarker
                                                 End Function)
            For i As Integer = 0 To SelectCommand.Parameters.Count - 1
                oCommand.Parameters.AddWithValue("@p" & (i + 1), SelectCommand.Parameters(i).Value)
            Next
            Using oReader As SqliteDataReader = oCommand.ExecuteReader()
                Dim oSchema As DataTable = Nothing
                ' SQLite names the second of two like-named columns of a nested join "name:1".
                Dim aNames(oReader.FieldCount - 1) As String
                For i As Integer = 0 To oReader.FieldCount - 1
                    aNames(i) = Regex.Replace(oReader.GetName(i), ":\d+$", "")
                Next
                ' Like Access, SELECT * over a join names a column that more than one joined table
                ' holds as table.column.
                For i As Integer = 0 To oReader.FieldCount - 1
                    Dim sName As String = aNames(i)
                    If aNames.Count(Function(s) String.Equals(s, sName, StringComparison.OrdinalIgnoreCase)) > 1 Then
                        If oSchema Is Nothing Then oSchema = oReader.GetSchemaTable()
                        sName = oSchema.Rows(i)("BaseTableName") & "." & sName
                    End If
                    dataTable.Columns.Add(sName, GetType(Object))
                Next
                While oReader.Read()
                    Dim aValues(oReader.FieldCount - 1) As Object
                    oReader.GetValues(aValues)
                    dataTable.Rows.Add(aValues)
                End While
            End Using
            Return dataTable.Rows.Count
        End Function
    End Class

End Namespace

''' <summary>
''' Pairs a day's text with its id, and ToString shows the text for display lists.
''' </summary>
Public Class clsDag
    Private msDagId As String
    Private msDag As String

#Region "properties"

    Public Property Dag As String
        Get
            Return msDag
        End Get
        Set(sDag As String)
            msDag = sDag
        End Set
    End Property
    ''' <summary>
    ''' DagId has no As clause, so it is typed Object, unlike Dag.
    ''' </summary>
    Public Property DagId
        Get
            Return msDagId
        End Get
        Set(sDagId)
            msDagId = sDagId
        End Set
    End Property
#End Region

#Region "constructors"
    Public Sub New()

    End Sub

#End Region
#Region "methods"

    Public Overrides Function ToString() As String
        Return Dag
    End Function
#End Region

End Class

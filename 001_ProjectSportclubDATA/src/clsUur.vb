''' <summary>
''' Pairs an hour's text with its id, and ToString shows the text for display lists.
''' </summary>
Public Class clsUur
    Private msUurId As String
    Private msUur As String

#Region "properties"

    Public Property Uur As String
        Get
            Return msUur
        End Get
        Set(sUur As String)
            msUur = sUur
        End Set
    End Property
    ''' <summary>
    ''' UurId has no As clause, so it is typed Object, unlike Uur.
    ''' </summary>
    Public Property UurId
        Get
            Return msUurId
        End Get
        Set(sUurId)
            msUurId = sUurId
        End Set
    End Property
#End Region
#Region "constructors"
    Public Sub New()

    End Sub

#End Region
#Region "methods"

    Public Overrides Function ToString() As String
        Return Uur
    End Function
#End Region

End Class

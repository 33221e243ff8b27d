''' <summary>
''' Holds a hall name with its id, and requires the name at construction.
''' </summary>
Public Class clsZaal
    Private msZaalId As String
    Private msZaal As String

#Region "properties"
    Public Property ZaalId As String
        Get
            Return msZaalId
        End Get
        Set(sZaalId As String)
            msZaalId = sZaalId
        End Set
    End Property
    Public Property Zaal As String
        Get
            Return msZaal
        End Get
        Set(sZaal As String)
            msZaal = sZaal
        End Set
    End Property

#End Region
#Region "constructors"
    ''' <summary>
    ''' The only constructor, so there is no parameterless one, and ZaalId stays Nothing until it is
    ''' assigned.
    ''' </summary>
    Public Sub New(ByVal sZaal As String)
        Zaal = sZaal
    End Sub

#End Region
#Region "methods"

    Public Overrides Function ToString() As String
        Return Zaal
    End Function
#End Region

End Class

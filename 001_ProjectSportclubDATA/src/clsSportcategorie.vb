''' <summary>
''' Holds a sport category name with an id, and requires the name at construction.
''' </summary>
Public Class clsSportcategorie

    Private msSportCatId As String
    Private msSportCategorie As String

#Region "properties"
    Public Property SportCatId As String
        Get
            Return msSportCatId
        End Get
        Set(sSportCatId As String)
            msSportCatId = sSportCatId
        End Set
    End Property
    Public Property SportCategorie As String
        Get
            Return msSportCategorie
        End Get
        Set(ByVal sCategorie As String)
            msSportCategorie = sCategorie
        End Set
    End Property

#End Region
#Region "constructors"
    ''' <summary>
    ''' This is the only constructor, so each instance starts with a name while SportCatId stays
    ''' Nothing until it is set.
    ''' </summary>
    Public Sub New(ByVal sCategorie As String)
        SportCategorie = sCategorie
    End Sub

#End Region
#Region "methods"

    ''' <summary>
    ''' Reads the field directly, which gives the same value as the SportCategorie property.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return msSportCategorie
    End Function
#End Region
End Class

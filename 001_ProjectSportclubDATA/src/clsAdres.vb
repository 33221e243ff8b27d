''' <summary>
''' Holds an address as a street, a house number and a reference to a municipality by its id.
''' AdresId is kept apart from the constructor values and is what ToString returns.
''' </summary>
Public Class clsAdres
    ' instance variables
    Private msAdresId As String
    Private msStraat As String
    Private msNummer As String
    Private msGemeenteId As String

#Region "properties"
    Public Property AdresId As String
        Get
            Return msAdresId
        End Get
        Set(sAdresId As String)
            msAdresId = sAdresId
        End Set
    End Property
    ''' <summary>
    ''' Straat, Nummer and GemeenteId have no As clause, so they are typed Object and accept any
    ''' value without a conversion.
    ''' </summary>
    Public Property Straat
        Get
            Return msStraat
        End Get
        Set(sStraat)
            msStraat = sStraat
        End Set
    End Property
    Public Property Nummer
        Get
            Return msNummer
        End Get
        Set(sNummer)
            msNummer = sNummer
        End Set
    End Property
    Public Property GemeenteId
        Get
            Return msGemeenteId
        End Get
        Set(sGemeenteId)
            msGemeenteId = sGemeenteId
        End Set
    End Property
#End Region
#Region "constructors"     'with and without parameters
    ''' <summary>
    ''' AdresId is not set here, so ToString returns Nothing until the id is assigned.
    ''' </summary>
    Public Sub New(ByVal sStraat As String, ByVal sNummer As String, sGemeenteID As String)
        Straat = sStraat
        Nummer = sNummer
        GemeenteId = sGemeenteID
    End Sub
    ''' <summary>
    ''' The empty constructor leaves every field Nothing for filling property by property.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region
#Region "methods"

    Public Overrides Function ToString() As String
        Return AdresId
    End Function
#End Region

End Class

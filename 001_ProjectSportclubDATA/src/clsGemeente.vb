''' <summary>
''' Holds a municipality with its postcode and country, keyed by GemeenteId. Only GemeenteId is
''' typed String; the other three are Object properties over String fields.
''' </summary>
Public Class clsGemeente
    ' instance variables
    Private msGemeenteId As String
    Private msPostcode As String
    Private msGemeente As String
    Private msLand As String

#Region "properties"
    Public Property GemeenteId As String
        Get
            Return msGemeenteId
        End Get
        Set(sGemeenteId As String)
            msGemeenteId = sGemeenteId
        End Set
    End Property

    ''' <summary>
    ''' Without an As clause this property is Object, so storing a value into msPostcode converts it
    ''' implicitly to String; the same holds for Gemeente and Land.
    ''' </summary>
    Public Property Postcode
        Get
            Return msPostcode
        End Get
        Set(sPostcode)
            msPostcode = sPostcode
        End Set
    End Property

    Public Property Gemeente
        Get
            Return msGemeente
        End Get
        Set(sGemeente)
            msGemeente = sGemeente
        End Set
    End Property

    Public Property Land
        Get
            Return msLand
        End Get
        Set(sLand)
            msLand = sLand
        End Set
    End Property
#End Region

#Region "constructors"
    Public Sub New()

    End Sub

#End Region
#Region "methods"

    ''' <summary>
    ''' Gemeente is an Object, so returning it as String relies on implicit conversion being
    ''' allowed.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Gemeente
    End Function
#End Region

End Class

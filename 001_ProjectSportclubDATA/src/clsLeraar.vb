''' <summary>
''' Holds one teacher's personal and contact data as text, plus an active flag, with no validation
''' of dates, phone numbers or e-mail. The full constructor fills every field except LeraarId. The
''' empty constructor leaves everything for later property assignment. ToString shows only
''' LeraarNaam.
''' </summary>
Public Class clsLeraar
    Private msLeraarId As String
    Private msLeraarNaam As String
    Private msLeraarVnaam As String
    Private msLeraarGebDatum As String
    Private msLeraarAdresId As String
    ''' <summary>
    ''' Defaults to False, so a teacher built with the empty constructor counts as inactive until
    ''' LeraarIsActief is set.
    ''' </summary>
    Private mbLeraarIsActief As Boolean
    Private msLeraarTelNr As String
    Private msLeraarEmail As String

#Region "properties"

    Public Property LeraarId As String
        Get
            Return msLeraarId
        End Get
        Set(sLeraarId As String)
            msLeraarId = sLeraarId
        End Set
    End Property
    Public Property LeraarNaam As String
        Get
            Return msLeraarNaam
        End Get
        Set(sLeraarNaam As String)
            msLeraarNaam = sLeraarNaam
        End Set
    End Property
    Public Property LeraarVnaam As String
        Get
            Return msLeraarVnaam
        End Get
        Set(sLeraarVnaam As String)
            msLeraarVnaam = sLeraarVnaam
        End Set
    End Property
    Public Property LeraarGebDatum As String
        Get
            Return msLeraarGebDatum
        End Get
        Set(sLeraarGebDatum As String)
            msLeraarGebDatum = sLeraarGebDatum
        End Set
    End Property
    Public Property LeraarAdresId As String
        Get
            Return msLeraarAdresId
        End Get
        Set(sLeraarAdresId As String)
            msLeraarAdresId = sLeraarAdresId
        End Set
    End Property
    Public Property LeraarIsActief As Boolean
        Get
            Return mbLeraarIsActief
        End Get
        Set(bActief As Boolean)
            mbLeraarIsActief = bActief
        End Set
    End Property
    Public Property LeraarTelNr As String
        Get
            Return msLeraarTelNr
        End Get
        Set(sLeraarTelNr As String)
            msLeraarTelNr = sLeraarTelNr
        End Set
    End Property
    Public Property LeraarEmail As String
        Get
            Return msLeraarEmail
        End Get
        Set(sLeraarEmail As String)
            msLeraarEmail = sLeraarEmail
        End Set
    End Property
#End Region
#Region "constructors"
    ''' <summary>
    ''' Arguments map by position: first to LeraarNaam, second to LeraarVnaam, then birth date,
    ''' address id, phone, e-mail and the active flag; LeraarId stays Nothing.
    ''' </summary>
    Public Sub New(ByVal sFnaam As String, ByVal sVnaam As String, ByVal sGebdatum As String,
                   ByVal sAdresId As String, ByVal sTelnr As String, ByVal sEmail As String,
                   ByVal sIsactief As Boolean)
        LeraarNaam = sFnaam
        LeraarVnaam = sVnaam
        LeraarGebDatum = sGebdatum
        ' Stores only the id of an address, not a clsAdres object, so resolving it to a street and
        ' number happens elsewhere.
        LeraarAdresId = sAdresId
        LeraarTelNr = sTelnr
        LeraarEmail = sEmail
        LeraarIsActief = sIsactief
    End Sub
    ''' <summary>
    ''' Leaves all strings Nothing and LeraarIsActief False.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region
#Region "methods"

    ''' <summary>
    ''' Returns LeraarNaam without LeraarVnaam, so two teachers who share that value look identical
    ''' in a list.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return LeraarNaam

    End Function
#End Region

End Class

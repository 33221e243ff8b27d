''' <summary>
''' Holds one member's personal and contact data as text, plus an active flag, with the same layout
''' as clsLeraar. The full constructor fills every field except LidId. The empty constructor leaves
''' everything for later property assignment. ToString shows only LidNaam.
''' </summary>
Public Class clsLid
    Private msLidId As String
    Private msLidNaam As String
    Private msLidVnaam As String
    Private msLidGebDatum As String
    Private msLidAdresId As String
    ''' <summary>
    ''' Defaults to False, so a member built with the empty constructor counts as inactive until
    ''' LidIsActief is set.
    ''' </summary>
    Private mbLidIsActief As Boolean
    Private msLidTelNr As String
    Private msLidEmail As String

#Region "properties"

    Public Property LidId As String
        Get
            Return msLidId
        End Get
        Set(sLidId As String)
            msLidId = sLidId
        End Set
    End Property
    Public Property LidNaam As String
        Get
            Return msLidNaam
        End Get
        Set(sLidNaam As String)
            msLidNaam = sLidNaam
        End Set
    End Property
    Public Property LidVnaam As String
        Get
            Return msLidVnaam
        End Get
        Set(sLidVnaam As String)
            msLidVnaam = sLidVnaam
        End Set
    End Property
    Public Property LidGebDatum As String
        Get
            Return msLidGebDatum
        End Get
        Set(sLidGebDatum As String)
            msLidGebDatum = sLidGebDatum
        End Set
    End Property
    Public Property LidAdresId As String
        Get
            Return msLidAdresId
        End Get
        Set(sLidAdresId As String)
            msLidAdresId = sLidAdresId
        End Set
    End Property
    Public Property LidIsActief As Boolean
        Get
            Return mbLidIsActief
        End Get
        Set(bActief As Boolean)
            mbLidIsActief = bActief
        End Set
    End Property
    Public Property LidTelNr As String
        Get
            Return msLidTelNr
        End Get
        Set(sLidTelNr As String)
            msLidTelNr = sLidTelNr
        End Set
    End Property
    Public Property LidEmail As String
        Get
            Return msLidEmail
        End Get
        Set(sLidEmail As String)
            msLidEmail = sLidEmail
        End Set
    End Property
#End Region
#Region "constructors"
    ''' <summary>
    ''' Arguments map by position: first to LidNaam, second to LidVnaam, then birth date, address
    ''' id, phone, e-mail and the active flag; LidId stays Nothing.
    ''' </summary>
    Public Sub New(ByVal sFnaam As String, ByVal sVnaam As String, ByVal sGebdatum As String,
                   ByVal sAdresId As String, ByVal sTelnr As String, ByVal sEmail As String,
                   ByVal sIsactief As Boolean)
        LidNaam = sFnaam
        LidVnaam = sVnaam
        LidGebDatum = sGebdatum
        ' Stores an address id rather than a clsAdres object, so the caller resolves the address
        ' separately.
        LidAdresId = sAdresId
        LidTelNr = sTelnr
        LidEmail = sEmail
        LidIsActief = sIsactief
    End Sub
    ''' <summary>
    ''' Leaves all strings Nothing and LidIsActief False.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region
#Region "methods"

    ''' <summary>
    ''' Returns LidNaam alone, so members who share it cannot be told apart in a list.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return LidNaam

    End Function
#End Region

End Class

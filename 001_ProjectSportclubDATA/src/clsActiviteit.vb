''' <summary>
''' Holds one activity as plain text fields behind read/write properties, with no checks or
''' conversion, so dates and the maximum count stay exactly as the caller gave them. Each of the two
''' constructors fills a different subset of fields: one fills the descriptive values and the other
''' only the identifier. Any field a constructor leaves out stays Nothing until its property is
''' assigned. ToString yields the name, so a list bound to these objects displays activity names.
''' </summary>
Public Class clsActiviteit
    ' instance variables
    Private msActID As String
    Private msActNaam As String              ' activiteit (fitness, balletdanse...)
    Private msActBeginDatum As String
    Private msActEindDatum As String
    Private msActSportCategorie As String
    ''' <summary>
    ''' Kept as a String like the other fields, so callers must convert it before comparing it to a
    ''' count.
    ''' </summary>
    Private msActMaxAantal As String
    Private msActZaalId As String


#Region "properties"
    ''' <summary>
    ''' ActZaalId and ActSportCategorie are set by neither constructor and must be assigned
    ''' afterwards.
    ''' </summary>
    Public Property ActZaalId As String
        Get
            Return msActZaalId
        End Get
        Set(sZaalId As String)
            msActZaalId = sZaalId
        End Set
    End Property
    Public Property ActId As String
        Get
            Return msActID
        End Get
        Set(sActID As String)
            msActID = sActID
        End Set
    End Property
    Public Property ActNaam As String
        Get
            Return msActNaam
        End Get
        Set(sActNaam As String)
            msActNaam = sActNaam
        End Set
    End Property
    Public Property ActBegindatum As String
        Get
            Return msActBeginDatum
        End Get
        Set(sActBegindatum As String)
            msActBeginDatum = sActBegindatum
        End Set
    End Property
    Public Property ActEinddatum As String
        Get
            Return msActEindDatum
        End Get
        Set(sActEinddatum As String)
            msActEindDatum = sActEinddatum
        End Set
    End Property
    Public Property ActSportCategorie As String
        Get
            Return msActSportCategorie
        End Get
        Set(sActSportCategorie As String)
            msActSportCategorie = sActSportCategorie
        End Set
    End Property
    Public Property ActMaxAantal As String
        Get
            Return msActMaxAantal
        End Get
        Set(sActMaxAantal As String)
            msActMaxAantal = sActMaxAantal
        End Set
    End Property
#End Region
#Region "constructors"
    ''' <summary>
    ''' ActId stays Nothing here, so an object built this way has no identifier until one is
    ''' assigned.
    ''' </summary>
    Public Sub New(ByVal sActNaam As String, ByVal sActMaxAantal As String,
                   ByVal sActBegindatum As String, ByVal sActEinddatum As String)
        ActNaam = sActNaam
        ActMaxAantal = sActMaxAantal
        ActBegindatum = sActBegindatum
        ActEinddatum = sActEinddatum
    End Sub
    ''' <summary>
    ''' Fills only ActId, so ActNaam is Nothing and ToString returns Nothing for such an object.
    ''' </summary>
    Public Sub New(sActId As String)
        ActId = sActId
    End Sub

#End Region
#Region "methods"

    Public Overrides Function ToString() As String
        Return ActNaam
    End Function
#End Region
End Class

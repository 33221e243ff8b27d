''' <summary>
''' Holds one schedule entry linking a day, an hour, an activity and a teacher, all as text ids. The
''' entry's own Id is never set by a constructor.
''' </summary>
Public Class clsAgenda
    Private msId As String
    Private msDag As String
    Private msUur As String
    Private msActiviteitId As String
    Private msLeraarId As String

#Region "properties"


    Public Property LeraarId As String
        Get
            Return msLeraarId
        End Get
        Set(sLeraarId As String)
            msLeraarId = sLeraarId
        End Set
    End Property

    Public Property Id As String
        Get
            Return msId
        End Get
        Set(sId As String)
            msId = sId
        End Set
    End Property

    Public Property Dag As String
        Get
            Return msDag
        End Get
        Set(sDagId As String)
            msDag = sDagId
        End Set
    End Property
    Public Property Uur As String
        Get
            Return msUur
        End Get
        Set(sUurid As String)
            msUur = sUurid
        End Set
    End Property
    Public Property ActiviteitId As String
        Get
            Return msActiviteitId
        End Get
        Set(sActiviteitId As String)
            msActiviteitId = sActiviteitId
        End Set
    End Property

#End Region
#Region "constructors"
    Public Sub New()

    End Sub
    ''' <summary>
    ''' The parameters arrive as day, teacher, hour, activity but are assigned in a different order;
    ''' the order has no effect because each setter only stores its value.
    ''' </summary>
    Public Sub New(ByVal sDagId As String, sLeraarId As String, sUurId As String, sActiviteitId As String)
        LeraarId = sLeraarId
        Uur = sUurId
        ActiviteitId = sActiviteitId
        Dag = sDagId
    End Sub

#End Region
#Region "methods"

    ''' <summary>
    ''' VB concatenation treats Nothing as empty, so Id Nothing, Uur "10", ActiviteitId "3", Dag "2"
    ''' gives " 10 3 2"; LeraarId is never shown.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Id & " " & Uur & " " & ActiviteitId & " " & Dag

    End Function
#End Region

End Class

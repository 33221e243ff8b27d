''' <summary>
''' Links a member to a schedule entry by id and records whether that booking is paid.
''' </summary>
Public Class clsAgendaLid
    Private msAgendaLidId As String
    Private msAgendaId As String
    Private msLidId As String
    ''' <summary>
    ''' A Boolean field starts as False, so a new booking counts as unpaid until IsBetaald is set.
    ''' </summary>
    Private mbIsBetaald As Boolean

    ''' <summary>
    ''' No constructor is declared, so only the implicit parameterless one exists and every id
    ''' starts as Nothing.
    ''' </summary>
    Public Property AgendaLidId As String
        Get
            Return msAgendaLidId
        End Get
        Set(sAgendaLidId As String)
            msAgendaLidId = sAgendaLidId
        End Set
    End Property
    Public Property AgendaId As String
        Get
            Return msAgendaId
        End Get
        Set(sAgendaId As String)
            msAgendaId = sAgendaId
        End Set
    End Property
    Public Property LidId As String
        Get
            Return msLidId
        End Get
        Set(sLidId As String)
            msLidId = sLidId
        End Set
    End Property
    Public Property IsBetaald As Boolean
        Get
            Return mbIsBetaald
        End Get
        Set(bIsBetaald As Boolean)
            mbIsBetaald = bIsBetaald
        End Set
    End Property
End Class

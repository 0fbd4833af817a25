''' <summary>
''' A read-only holder for a turn's start time, end time, wind and passes, set once by the
''' constructor. getTurnoExtraData builds it, putting empty strings where the database columns are
''' NULL.
''' </summary>
Public Class TurnoDatiGenerali

    Sub New(ByVal pOraInizio As String,
             ByVal pOraFine As String,
             ByVal pVento As String,
             ByVal pPassaggi As String)
        _Orainizio = pOraInizio
        _Vento = pVento
        _OraFine = pOraFine
        _Passaggi = pPassaggi
    End Sub

    Private _Orainizio As String
    Public ReadOnly Property Orainizio As String
        Get
            Return _Orainizio
        End Get
    End Property

    Private _OraFine As String
    Public ReadOnly Property OraFine As String
        Get
            Return _OraFine
        End Get
    End Property

    Private _Vento As String
    Public ReadOnly Property Vento As String
        Get
            Return _Vento
        End Get
    End Property

    ''' <summary>
    ''' Holds the value read from the CorsePass column.
    ''' </summary>
    Private _Passaggi As String
    Public ReadOnly Property Passaggi As String
        Get
            Return _Passaggi
        End Get
    End Property

End Class

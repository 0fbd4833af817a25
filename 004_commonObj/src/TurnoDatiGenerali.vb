''' <summary>
''' Holds four general shift values as strings; the constructor sets each one once, and the
''' read-only properties expose them unchanged afterwards.
''' </summary>
Public Class TurnoDatiGenerali
    Public ReadOnly Property Orainizio As String
    Public ReadOnly Property OraFine As String
    Public ReadOnly Property Vento As String
    Public ReadOnly Property Passaggi As String
    Public Sub New(ByVal pOraInizio As String, ByVal pOraFine As String, ByVal pVento As String, ByVal pPassaggi As String)
        ' Read-only auto-properties can only be assigned through their underscore backing fields
        ' inside the constructor; assignment order differs from parameter order but has no effect.
        _Orainizio = pOraInizio
        _Vento = pVento
        _OraFine = pOraFine
        _Passaggi = pPassaggi

    End Sub
End Class

''' <summary>
''' Immutable bundle of a text, a display group name and three integer transparency values for
''' layers 1 to 3, all set once in the constructor.
''' </summary>
Public Class DisplayTextParameters
    ReadOnly Property Text As String
    ReadOnly Property DisplayGroup As String
    ReadOnly Property DisplaytrasparencyLayer1 As Integer
    ReadOnly Property DisplaytrasparencyLayer2 As Integer
    ReadOnly Property DisplaytrasparencyLayer3 As Integer
    Sub New(pText As String, pDisplayGroup As String, pDisplayTrasparencyLayer1 As Integer,
            pDisplayTrasparencyLayer2 As Integer, pDisplayTrasparencyLayer3 As Integer)
        _Text = pText
        _DisplayGroup = pDisplayGroup
        _DisplaytrasparencyLayer1 = pDisplayTrasparencyLayer1
        _DisplaytrasparencyLayer2 = pDisplayTrasparencyLayer2
        _DisplaytrasparencyLayer3 = pDisplayTrasparencyLayer3
    End Sub

End Class

''' <summary>
''' Lower window layer that VideoWindow creates, positions, shows and disposes.
''' </summary>
Public Class FrmLayer0

End Class

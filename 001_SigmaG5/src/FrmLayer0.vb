''' <summary>
''' Declares the class FrmLayer0 with an empty body.
''' </summary>
Public Class FrmLayer0

End Class

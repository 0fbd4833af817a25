''' <summary>
''' Pairs display text with any value; ToString returns the text, so lists show it.
''' </summary>
Public Class TextValuePair
    Public Text As String
    Public value As Object
    Public Sub New(p_text As String, p_Value As Object)
        Me.Text = p_text
        Me.value = p_Value
    End Sub


    Public Overrides Function ToString() As String
        Return Me.Text
    End Function
End Class

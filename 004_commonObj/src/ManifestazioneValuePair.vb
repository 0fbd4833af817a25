''' <summary>
''' A TextValuePair that also carries a Federazione_ID integer set at construction.
''' </summary>
Public Class ManifestazioneValuePair
    Inherits TextValuePair
    Public Federazione_ID As Integer
    Public Sub New(p_text As String, p_Value As Object, p_Federazione_ID As Integer)
        MyBase.New(p_text, p_Value)
        Me.Federazione_ID = p_Federazione_ID

    End Sub
End Class

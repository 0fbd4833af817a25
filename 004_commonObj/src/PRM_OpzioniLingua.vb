''' <summary>
''' Carries one serializable setting, DefaultLanguage, stored exactly as the constructor receives it
''' with no range check.
''' </summary>
<Serializable> _
Public Class PRM_OpzioniLingua

    Public DefaultLanguage As Integer

    Public Sub New()
        ' The default language index is 0.
        Me.New(0)
    End Sub

    Public Sub New(p_DefaultLanguage As Integer)
        DefaultLanguage = p_DefaultLanguage
    End Sub

End Class

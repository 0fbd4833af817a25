''' <summary>
''' Holds one HTML template path string; the parameterless constructor sets it empty.
''' </summary>
<Serializable> _
Public Class PRM_TemplatePath
    Public HtmlTemplatePath As String = ""

    Public Sub New()
        Me.New("")
    End Sub

    Public Sub New(p_HtmlTemplatePath As String)
        HtmlTemplatePath = p_HtmlTemplatePath
    End Sub
End Class

''' <summary>
''' Holds one photo-finish path string; the parameterless constructor sets it empty.
''' </summary>
<Serializable> _
Public Class PRM_PhotoFinishPath

    Public Sub New()
        Me.New("")
    End Sub

    Public PhotoFinishPath As String = ""

    Public Sub New(p_PhotoFinishPath As String)
        PhotoFinishPath = p_PhotoFinishPath
    End Sub
End Class

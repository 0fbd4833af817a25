''' <summary>
''' Holds one frame's drawing outcome: both rectangles start as the destination, painting is
''' requested, no new bitmap is needed, and the effect counts as completed.
''' </summary>
Public Class FX_ParametersResult
    Public Dst_Rect As Rectangle
    Public FX_Rect As Rectangle
    Public isNewBmpRequired As Boolean
    Public isPaintRequired As Boolean
    Public isCompleted As Boolean
    Public b As System.Drawing.Bitmap

    Sub New(ByVal p_Dst_Rect As Rectangle)
        FX_Rect = p_Dst_Rect
        Dst_Rect = p_Dst_Rect
        isNewBmpRequired = False
        isPaintRequired = True
        isCompleted = True
        b = Nothing
    End Sub

End Class

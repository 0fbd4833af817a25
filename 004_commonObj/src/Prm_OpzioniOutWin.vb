' Holds the output window position and size plus a capture source name; the parameterless
' constructor places it at 0, 0 with size 1920 by 1080 and leaves the source Nothing.
Imports System.Drawing
<System.Serializable()> _
Public Class Prm_OpzioniOutWin

    Public OutWin_Pos As Point
    Public OutWin_Size As Size

    Public CurrentVideoCapturesource As String

    Public Sub New()
        Me.New(New Point(0, 0), New Size(1920, 1080))
    End Sub

    Public Sub New(p_OutWin_Pos As Point,
                   p_OutWin_Size As Size)
        OutWin_Pos = p_OutWin_Pos
        OutWin_Size = p_OutWin_Size
    End Sub


End Class

' Fade-in effect that raises alpha from 0 up to the object's AlphaLevel over the effect duration.
' By default it is raised OnShow for the object and its children, and it always requests
' post-processing.
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Xml.Serialization

<Serializable()> _
Public Class FX_FadeIn
    Inherits FX_Base

    Protected Overrides Sub SetFXType()
        m_FX_Type = "FADE_IN"
    End Sub

    Public Sub New()
        MyClass.New(1, 0)
    End Sub
    Public Sub New(ByVal FPS_FX_Duration As Integer)
        MyClass.New(FPS_FX_Duration, 0)
    End Sub

    Public Sub New(ByVal FPS_FX_Duration As Integer, ByVal fx_FPSdelay As Integer)
        Me.New(FPS_FX_Duration, fx_FPSdelay, FX_RaiseEventTypeEnum.OnShow, FX_ApplyTypeEnum.ThisAndChild)
    End Sub

    Public Sub New(ByVal FPS_FX_Duration As Integer, ByVal fx_FPSdelay As Integer, ByVal p_FX_RaiseEventType As FX_RaiseEventTypeEnum, ByVal p_FX_ApplyType As FX_ApplyTypeEnum)
        MyBase.New(FPS_FX_Duration, fx_FPSdelay, True, p_FX_RaiseEventType, p_FX_ApplyType)

    End Sub

    Overrides Function ApplyFX(ByVal GrfObj As Grf_Obj, ByVal pr As FX_ParametersResult, ByVal StepIdx As Integer) As FX_ParametersResult
        '-- Use isPostProcessRequired for this call because if multiple fx than cummulative fade !!! 
        If isPostProcessRequired Then
            ' When the chain needs post-processing, the alpha goes into the frame bitmap pr.b
            ' together with GrfObj.Keycolor. CByte requires the step to lie within 0..255.
            fastbmp.SetAlpha(pr.b, CByte(m_Curr_Step), True, GrfObj.Keycolor)
        Else
            GrfObj.setAlpha(m_Curr_Step)
        End If
        Return MyBase.ApplyFX(GrfObj, pr, StepIdx)
    End Function

    Public Overrides Sub Get_Step_Boundary(ByVal grfObj As Grf_Obj)
        ' Fps_Tick sets the step to AlphaLevel / duration * frame. For example, AlphaLevel 200,
        ' duration 10 and frame 5 give alpha 100.
        m_Num_Steps = grfObj.AlphaLevel
        m_Curr_Step = 0
    End Sub

End Class

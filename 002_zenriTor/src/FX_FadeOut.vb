Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Xml.Serialization

<Serializable()> _
Public Class FX_FadeOut
    Inherits FX_Base

    ''' <summary>
    ''' Chains to the two-argument constructor with a duration of 1 and a delay of 0, which in turn
    ''' uses the OnHide and ThisAndChild defaults.
    ''' </summary>
    Public Sub New()
        MyClass.New(1, 0)
    End Sub

    Public Sub New(ByVal FPS_FX_Duration As Integer)
        MyClass.New(FPS_FX_Duration, 0)
    End Sub

    Protected Overrides Sub SetFXType()
        m_FX_Type = "FADE_OUT"
    End Sub

    ''' <summary>
    ''' Defaults to raising the effect when the object is hidden and applying it to the object and
    ''' its children.
    ''' </summary>
    Public Sub New(ByVal FPS_FX_Duration As Integer, ByVal fx_FPSdelay As Integer)
        MyClass.New(FPS_FX_Duration, fx_FPSdelay, FX_RaiseEventTypeEnum.OnHide, FX_ApplyTypeEnum.ThisAndChild)
    End Sub
    Public Sub New(ByVal FPS_FX_Duration As Integer, ByVal fx_FPSdelay As Integer, _
                        ByVal p_FX_RaiseEventType As FX_RaiseEventTypeEnum, _
                        ByVal p_FX_ApplyType As FX_ApplyTypeEnum)
        MyBase.New(FPS_FX_Duration, fx_FPSdelay, True, p_FX_RaiseEventType, p_FX_ApplyType)
    End Sub

    Overrides Function ApplyFX(ByVal GrfObj As Grf_Obj, ByVal pr As FX_ParametersResult, ByVal StepIdx As Integer) As FX_ParametersResult
        Dim i As Byte
        ' Counts down from AlphaLevel. With AlphaLevel 200 and step 80 the alpha is 120, and step
        ' 0 gives the full AlphaLevel.
        i = CByte(m_Num_Steps - m_Curr_Step)
        ' When post-processing is required, the alpha is written into the result bitmap pr.b,
        ' keeping the object's key color. Otherwise the alpha is set on the graphic object itself.
        If isPostProcessRequired Then
            fastbmp.SetAlpha(pr.b, i, True, GrfObj.Keycolor)
        Else
            GrfObj.setAlpha(m_Num_Steps - m_Curr_Step)
        End If
        ' The alpha is applied before the base step runs, so the base works on the faded state.
        Return MyBase.ApplyFX(GrfObj, pr, StepIdx)
    End Function

    Public Overrides Sub Get_Step_Boundary(ByVal grfObj As Grf_Obj)
        ' One step is one alpha level, and the fade runs from AlphaLevel toward 0.
        m_Num_Steps = grfObj.AlphaLevel
        ' Resets the counter so each fade starts again from the full AlphaLevel.
        m_Curr_Step = 0
    End Sub

End Class

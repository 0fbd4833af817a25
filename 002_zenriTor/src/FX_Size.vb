' Grows or shrinks a graphic object's drawn size from a stored start size to its own Rect size
' over a fixed number of frame steps. Get_Step_Boundary must run first: it derives per-step width
' and height increments and rewinds the running size. Each ApplyFX call then adds one increment,
' writes the size into the result rectangle and passes on to FX_Base.ApplyFX.
Imports System.Xml.Serialization

<Serializable()>
Public Class FX_Size
    Inherits FX_Base

    Private m_w_Increment As Single
    Private m_h_Increment As Single
    ''' <summary>
    ''' Running size carried between ApplyFX calls; Get_Step_Boundary resets it to s_tw/s_th.
    ''' </summary>
    Private m_tw As Single ' Temp var
    Private m_th As Single ' Temp var

    Public s_tw As Single ' Start
    Public s_th As Single

    Protected Overrides Sub SetFXType()
        m_FX_Type = "FXSIZE"
    End Sub

    Sub New()
        Me.New(1)
    End Sub

    Sub New(ByVal FPS_FX_Duration As Integer)
        Me.New(FPS_FX_Duration, 0, New Size(0, 0))
    End Sub

    Sub New(ByVal FPS_FX_Duration As Integer,
            ByVal fx_FPSdelay As Integer,
            ByVal p_StartSize As Size)

        Me.New(FPS_FX_Duration,
               fx_FPSdelay,
               p_StartSize,
               FX_RaiseEventTypeEnum.OnShow,
               FX_ApplyTypeEnum.ThisAndChild)
    End Sub

    Sub New(ByVal FPS_FX_Duration As Integer,
            ByVal fx_FPSdelay As Integer,
            ByVal p_StartSize As Size,
            ByVal p_FX_RaiseEventType As FX_RaiseEventTypeEnum,
            ByVal p_FX_ApplyType As FX_ApplyTypeEnum
            )

        MyBase.New(FPS_FX_Duration,
                   fx_FPSdelay,
                   False,
                   p_FX_RaiseEventType,
                   p_FX_ApplyType
                   )


        m_tw = p_StartSize.Width
        m_th = p_StartSize.Height

        ' Placeholder increments; Get_Step_Boundary computes the real ones from the target size.
        m_h_Increment = 1
        m_w_Increment = 1

        s_tw = m_tw
        s_th = m_th

        m_Num_Steps = FPS_FX_Duration

    End Sub


    Public Overrides Function ApplyFX(ByVal GrfObj As Grf_Obj,
                                      ByVal pr As FX_ParametersResult,
                                      ByVal StepIdx As Integer
                                      ) As FX_ParametersResult

        If StepIdx < m_Num_Steps And m_Num_Steps <> 0 Then

            '--------------------------------
            ' Apply effect -->
            '--------------------------------
            m_tw += m_w_Increment
            ' Clamp to the target so accumulated Single rounding never overshoots it, checking
            ' from below when shrinking.
            If (m_w_Increment < 0 And m_tw < GrfObj.Rect.Width) _
            Or (m_w_Increment >= 0 And m_tw > GrfObj.Rect.Width) Then
                m_tw = GrfObj.Rect.Width
            End If

            m_th += m_h_Increment
            If (m_h_Increment < 0 And m_th < GrfObj.Rect.Height) _
            Or (m_h_Increment >= 0 And m_th > GrfObj.Rect.Height) Then
                m_th = GrfObj.Rect.Height
            End If

            ' Only Width and Height are written, with CInt rounding halves to even; X and Y keep
            ' what the caller set.
            pr.FX_Rect.Height = CInt(m_th)
            pr.FX_Rect.Width = CInt(m_tw)

        End If

        Return MyBase.ApplyFX(GrfObj, pr, StepIdx)
    End Function


    Public Overrides Sub Get_Step_Boundary(ByVal grfObj As Grf_Obj)

        ' Start 0x0, target 200x100 and 5 steps give increments 40 and 20, so the last step lands
        ' on 200x100.
        m_w_Increment = (grfObj.Rect.Width - s_tw) / m_Num_Steps
        m_h_Increment = (grfObj.Rect.Height - s_th) / m_Num_Steps


        m_tw = s_tw
        m_th = s_th

        ' Rewinding the step counter and completion flag lets the effect replay from the start.
        m_Curr_Step = 0
        m_IsCompleted = False

        grfObj.VisibleState = Grf_Item.VisibleStateEnum.Showing

    End Sub

End Class

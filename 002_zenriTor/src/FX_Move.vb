' Slides a graphic object's drawn position from a stored start point to its own Rect location over
' a fixed number of frame steps. Get_Step_Boundary must run first: it derives per-step X and Y
' increments and rewinds the running position. Each ApplyFX call then advances one increment,
' writes the position into the result rectangle and passes on to FX_Base.ApplyFX.
Imports System.Xml.Serialization

<Serializable()>
Public Class FX_Move
    Inherits FX_Base

    Private m_x_Increment As Single
    Private m_y_Increment As Single
    ''' <summary>
    ''' Running position carried between ApplyFX calls; Get_Step_Boundary resets it to s_tx/s_ty.
    ''' </summary>
    Private m_tx As Single ' Temp var
    Private m_ty As Single ' Temp var

    Public s_tx As Single ' Start
    Public s_ty As Single


    Protected Overrides Sub SetFXType()
        m_FX_Type = "MOVEXY"
    End Sub

    Sub New()
        Me.New(1)
    End Sub

    Sub New(ByVal FPS_FX_Duration As Integer)
        Me.New(FPS_FX_Duration, 0, New Point(0, 0))
    End Sub

    Sub New(ByVal FPS_FX_Duration As Integer,
            ByVal fx_FPSdelay As Integer,
            ByVal p_StartPos As Point)

        Me.New(FPS_FX_Duration,
               fx_FPSdelay,
               p_StartPos,
               FX_RaiseEventTypeEnum.OnShow,
               FX_ApplyTypeEnum.ThisAndChild)
    End Sub

    Sub New(ByVal FPS_FX_Duration As Integer,
            ByVal fx_FPSdelay As Integer,
            ByVal p_StartPos As Point,
            ByVal p_FX_RaiseEventType As FX_RaiseEventTypeEnum,
            ByVal p_FX_ApplyType As FX_ApplyTypeEnum
            )

        MyBase.New(FPS_FX_Duration,
                   fx_FPSdelay,
                   False,
                   p_FX_RaiseEventType,
                   p_FX_ApplyType
                   )


        m_tx = p_StartPos.X
        m_ty = p_StartPos.Y

        ' Placeholder increments that Get_Step_Boundary replaces before a run.
        m_y_Increment = 1
        m_x_Increment = 1

        s_tx = m_tx
        s_ty = m_ty

        ' One step per frame of the duration; ApplyFX leaves the rectangle alone once StepIdx
        ' reaches this, or when it is zero.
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
            m_tx += m_x_Increment
            ' Clamp to the target so accumulated Single rounding never carries the position past
            ' it; with a negative increment the bound is checked from below.
            If (m_x_Increment < 0 And m_tx < GrfObj.Rect.X) _
            Or (m_x_Increment >= 0 And m_tx > GrfObj.Rect.X) Then
                m_tx = GrfObj.Rect.X
            End If

            m_ty += m_y_Increment
            If (m_y_Increment < 0 And m_ty < GrfObj.Rect.Y) _
            Or (m_y_Increment >= 0 And m_ty > GrfObj.Rect.Y) Then
                m_ty = GrfObj.Rect.Y
            End If

            ' CInt rounds halves to even, so whole pixels reach the result; Width and Height pass
            ' through unchanged.
            pr.FX_Rect.Y = CInt(m_ty)
            pr.FX_Rect.X = CInt(m_tx)


        End If

        Return MyBase.ApplyFX(GrfObj, pr, StepIdx)
    End Function


    Public Overrides Sub Get_Step_Boundary(ByVal grfObj As Grf_Obj)

        ' Start X 0, Rect.X 100 and 4 steps give 25 per step, so ApplyFX yields 25, 50, 75, 100.
        m_x_Increment = (grfObj.Rect.X - s_tx) / m_Num_Steps
        m_y_Increment = (grfObj.Rect.Y - s_ty) / m_Num_Steps

        m_tx = s_tx
        m_ty = s_ty


        m_Curr_Step = 0
        m_IsCompleted = False

        grfObj.VisibleState = Grf_Item.VisibleStateEnum.Showing

    End Sub

End Class

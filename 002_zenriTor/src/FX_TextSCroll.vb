' Continuous text-scroll effect: each frame shifts the effect rectangle FX_Rect away from Dst_Rect
' by step × scrollpixels in the chosen direction. The step count comes from the object's width or
' height, and the duration comes from the pixel step. The base Fps_Tick walks the step from 0
' toward that count. Because the effect is raised Always, it starts over once the duration has
' elapsed.
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Xml.Serialization

Public Class FX_TextSCroll
    Inherits FX_Base
    ''' <summary>
    ''' With none, ApplyFX changes no position, but Get_Step_Boundary still gives it horizontal step
    ''' bounds.
    ''' </summary>
    Public Enum FX_TextScroll_Direction_Enum As Integer
        none = 0
        Left
        Right
        Up
        Down
    End Enum

    Private Const def_ScrollPixels As Integer = 10   '//ScrollStep für Tvtitler=2
    Private m_ScrollPixels As Integer = 0
    Private m_InsertEmptyLines As Boolean = True
    Private m_Scroll_Direction As FX_TextScroll_Direction_Enum

    Public ReadOnly Property scrollpixels() As Integer
        Get
            scrollpixels = m_ScrollPixels
        End Get
    End Property

    Public ReadOnly Property InsertEmptyLines() As Boolean
        Get
            InsertEmptyLines = m_InsertEmptyLines
        End Get
    End Property

    Public ReadOnly Property SCroll_Direction() As FX_TextScroll_Direction_Enum
        Get
            SCroll_Direction = m_Scroll_Direction
        End Get
    End Property

    Protected Overrides Sub SetFXType()
        m_FX_Type = "SCROLL"
    End Sub

    Public Sub New()
        MyClass.New(FX_TextScroll_Direction_Enum.Left)
    End Sub
    Public Sub New(ByVal p_Scroll_Direction As FX_TextScroll_Direction_Enum)
        MyClass.New(def_ScrollPixels, True, p_Scroll_Direction, FX_ApplyTypeEnum.This_Only)
    End Sub
    Public Sub New(ByVal p_ScrollPixels As Integer, ByVal p_insertEmptyLines As Boolean, ByVal p_Scroll_Direction As FX_TextScroll_Direction_Enum, ByVal p_ApplyType As FX_ApplyTypeEnum)
        ' The duration is 625 / pixels, rounded. The default of 10 gives 62.5, which CInt rounds
        ' to 62 frames. A pixel step of 0 makes CInt overflow.
        MyBase.New(CInt(25 * (25 / p_ScrollPixels)), False, FX_RaiseEventTypeEnum.Always, p_ApplyType)
        ' For slower scroll set FPS_FX_Duration high like 500 or more
        ' For a faster scroll set FPS_FX_Duration low like 100 or less 
        ' at FPS=25 : 25 steps= 1 second per FX-Scroll up, Scrollspeed = constant = 1 second.
        m_ScrollPixels = p_ScrollPixels
        m_InsertEmptyLines = p_insertEmptyLines
        m_Scroll_Direction = p_Scroll_Direction
    End Sub

#Region "DoFX"

    Public Overrides Function ApplyFX(ByVal GrfObj As Grf_Obj, ByVal pr As FX_ParametersResult, ByVal StepIdx As Integer) As FX_ParametersResult
        ' nur wenn der Basis-Punkt nicht gesendert wurde, setzt neu 
        ' die aktuelle Position zurück sonst nicht
        Select Case SCroll_Direction
            Case FX_TextScroll_Direction_Enum.Left
                ' Starts at the right edge and moves left. For example, X 0, width 400, step 3 and
                ' 10 pixels give X 370.
                pr.FX_Rect.X = pr.Dst_Rect.X + pr.Dst_Rect.Width - (m_Curr_Step * scrollpixels)
            Case FX_TextScroll_Direction_Enum.Right
                pr.FX_Rect.X = pr.Dst_Rect.X + (m_Curr_Step * scrollpixels)
            Case FX_TextScroll_Direction_Enum.Up
                ' Up mirrors Left on the vertical axis: it starts at the bottom edge and rises.
                pr.FX_Rect.Y = pr.Dst_Rect.Y + pr.Dst_Rect.Height - m_Curr_Step * scrollpixels
            Case FX_TextScroll_Direction_Enum.Down
                pr.FX_Rect.Y = pr.Dst_Rect.Y + m_Curr_Step * scrollpixels
        End Select
        Return MyBase.ApplyFX(GrfObj, pr, StepIdx)
    End Function

    Public Overrides Sub Get_Step_Boundary(ByVal grfObj As Grf_Obj)

        If Me.SCroll_Direction = FX_TextScroll_Direction_Enum.Up Or Me.SCroll_Direction = FX_TextScroll_Direction_Enum.Down Then

            If m_InsertEmptyLines Then
                m_Num_Steps = CInt(grfObj.height * 2 / m_ScrollPixels)
            Else
                m_Num_Steps = CInt(grfObj.height / m_ScrollPixels)
            End If

        Else

            ' With empty lines the travel is twice the extent. For example, width 300 at 10 pixels
            ' gives 60 steps, or 30 steps without them.
            If m_InsertEmptyLines Then
                m_Num_Steps = CInt(grfObj.width * 2 / m_ScrollPixels)
            Else
                m_Num_Steps = CInt(grfObj.width / m_ScrollPixels)
            End If
        End If
        ' m_fps is not reset here because InitFX clears it before calling this.
        m_Curr_Step = 0

    End Sub

#End Region

End Class

Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Xml.Serialization

''' <summary>
''' XmlInclude lists the derived types so XmlSerializer can write and read them through
''' FX_Base-typed members.
''' </summary>
<Serializable(), XmlInclude(GetType(FX_FadeIn)), XmlInclude(GetType(FX_FadeOut)), XmlInclude(GetType(FX_Size)), XmlInclude(GetType(FX_Move))> _
Public MustInherit Class FX_Base
#Region "Variable"
    Protected m_IsCompleted As Boolean = False
    Public m_isContinuos As Boolean
    Public m_IsPostProcessRequired As Boolean
    Public m_Num_Steps As Integer = 255
    Public m_Curr_Step As Integer = -1
    Public m_Comp_Step As Integer = 0
    Public m_CurrState As Grf_Item.VisibleStateEnum = Grf_Item.VisibleStateEnum.NotSet
    Public m_FX_Type As String = ""
    Public m_FX_ApplyType As FX_ApplyTypeEnum
    Public m_FX_RaiseEventType As FX_RaiseEventTypeEnum
    Public m_fps_FX_Duration As Integer = 0
    Public m_fps_FX_StartDelay As Integer = 0
    ''' <summary>
    ''' Counts frames spent waiting for m_fps_FX_StartDelay. InitFX does not reset it, so the delay
    ''' is waited out only once.
    ''' </summary>
    Public m_Warmupfps As Integer = 0
    ''' <summary>
    ''' Frame counter inside the current pass. Fps_Tick derives the step from it.
    ''' </summary>
    Public m_fps As Integer = 0
#End Region

#Region "Property"
    Private m_nextinChain As FX_Base
    Public Property NextInChain() As FX_Base
        Get
            Return m_nextinChain
        End Get
        Set(ByVal value As FX_Base)
            m_nextinChain = value
        End Set
    End Property

    ''' <summary>
    ''' True if this effect or any later one in the chain needs post-processing. The chain must not
    ''' loop back on itself, or this recursion never ends.
    ''' </summary>
    Public Property isPostProcessRequired As Boolean
        Get
            If NextInChain IsNot Nothing Then
                isPostProcessRequired = m_IsPostProcessRequired Or NextInChain.isPostProcessRequired
            Else
                isPostProcessRequired = m_IsPostProcessRequired
            End If
        End Get
        Set(ByVal value As Boolean)
            m_IsPostProcessRequired = value
        End Set
    End Property

    Public Property isCompleted() As Boolean
        Get
            isCompleted = m_IsCompleted
        End Get
        Set(ByVal value As Boolean)
            m_IsCompleted = value
        End Set
    End Property

    Public ReadOnly Property FX_Type() As String
        Get
            FX_Type = m_FX_Type
        End Get
    End Property
    Protected MustOverride Sub SetFXType()

    Public ReadOnly Property FX_ApplyType() As FX_ApplyTypeEnum
        Get
            FX_ApplyType = m_FX_ApplyType
        End Get
    End Property

    Public ReadOnly Property m_FX_ApplyTypeString() As String
        Get
            m_FX_ApplyTypeString = m_FX_ApplyType.ToString
        End Get
    End Property

    Public ReadOnly Property FX_RaiseEventType() As FX_RaiseEventTypeEnum
        Get
            FX_RaiseEventType = m_FX_RaiseEventType
        End Get
    End Property

    Public ReadOnly Property FX_RaiseEventTypeString() As String
        Get
            FX_RaiseEventTypeString = m_FX_RaiseEventType.ToString
        End Get
    End Property
#End Region

#Region "New"
    ''' <summary>
    ''' Duration 0, no post-processing, OnShow and This_Only.
    ''' </summary>
    Public Sub New()
        MyClass.New(0, False, FX_RaiseEventTypeEnum.OnShow, FX_ApplyTypeEnum.This_Only)
    End Sub

    ''' <summary>
    ''' Duration 1 with Always, so the effect is continuous.
    ''' </summary>
    Public Sub New(ByVal p_IsPostProcessRequired As Boolean, ByVal p_fx_ApplyType As FX_ApplyTypeEnum)
        MyClass.New(1, 0, p_IsPostProcessRequired, FX_RaiseEventTypeEnum.Always, p_fx_ApplyType)
    End Sub

    Public Sub New(ByVal p_fps_FX_Duration As Integer, ByVal p_IsPostProcessRequired As Boolean, ByVal p_FX_RaiseEventType As FX_RaiseEventTypeEnum, ByVal p_fx_ApplyType As FX_ApplyTypeEnum)
        MyClass.New(p_fps_FX_Duration, 0, p_IsPostProcessRequired, p_FX_RaiseEventType, p_fx_ApplyType)
    End Sub

    Public Sub New(ByVal p_fps_FX_Duration As Integer, ByVal p_Fps_FX_StartDelay As Integer, ByVal p_IsPostProcessRequired As Boolean, ByVal p_FX_RaiseEventType As FX_RaiseEventTypeEnum, ByVal p_fx_ApplyType As FX_ApplyTypeEnum)
        ' Runs from the base constructor before derived fields are initialised. Overrides should
        ' only set constant values.
        SetFXType()
        Me.m_FX_RaiseEventType = p_FX_RaiseEventType
        Me.m_FX_ApplyType = p_fx_ApplyType
        Me.m_fps_FX_Duration = p_fps_FX_Duration
        Me.m_fps_FX_StartDelay = p_Fps_FX_StartDelay
        ' Always makes the effect restart at the end of each pass instead of completing.
        If m_FX_RaiseEventType = FX_RaiseEventTypeEnum.Always Then
            m_isContinuos = True
        Else
            m_isContinuos = False
        End If
        Me.m_IsPostProcessRequired = p_IsPostProcessRequired
    End Sub

#End Region

#Region "Get_Step_Boundary"
    ''' <summary>
    ''' Get_Step_Boundary: This function is called if:
    '''               - DoFX has performed to the last step
    '''               - DoFX has been reset (_VisibleState &lt;&gt; _VisibleState_prev)
    '''
    ''' This functions calculates
    '''       - For OnShow events: (or other events which reach _VisibleState)
    '''             FROM = NumOfSteps
    '''             TO = -1
    '''
    '''       - For OnHide events:
    '''             FROM = 0
    '''             TO = NumOfSteps
    '''
    ''' In order to achieve:
    '''       - Fade_In:    from current AplhaLevel to AlphaLevel
    '''       - Fade_Out:   fromAlplaLevel to 0
    '''       - Move_In:    FROM current postition to blue[NewPos]
    '''       - Move_Out:   from current position to RedPos()
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub Get_Step_Boundary(ByVal grfObj As Grf_Obj)
        ' Derived effects override this to set m_Num_Steps. InitFX resets m_fps whatever an
        ' override does.
        m_Num_Steps = 0
        m_Curr_Step = 0
        m_fps = 0
    End Sub
#End Region

#Region "Fps_Tick"
    Public Overridable Function Fps_Tick(ByVal GrfObj As Grf_Obj, ByVal pr As FX_ParametersResult) As FX_ParametersResult

        Dim cpr As FX_ParametersResult
        cpr = pr
        If isCompleted = False Then
            '---------- only perform de FX if self notchanged
            If (GrfObj.VisibleState = Grf_Item.VisibleStateEnum.Hiding And FX_RaiseEventType = FX_RaiseEventTypeEnum.OnHide) Or _
               (GrfObj.VisibleState = Grf_Item.VisibleStateEnum.Showing And FX_RaiseEventType = FX_RaiseEventTypeEnum.OnShow) Or _
               (GrfObj.VisibleState = Grf_Item.VisibleStateEnum.Showing And FX_RaiseEventType = FX_RaiseEventTypeEnum.OnShowAndPaging) Or _
               (FX_RaiseEventType = FX_RaiseEventTypeEnum.Always) Then
                ' The effect runs only when its raise type matches the object's visible state, or
                ' is Always. An OnPaging effect never runs here.
                Do
                    ' A change of visible state restarts the effect from step 0.
                    If Me.m_CurrState <> GrfObj.VisibleState Then
                        InitFX(GrfObj)
                        m_CurrState = GrfObj.VisibleState
                    End If
                    If Me.m_IsCompleted = False Then
                        If Me.m_Warmupfps >= Me.m_fps_FX_StartDelay Then
                            '---Get next curstep
                            Me.m_Curr_Step = m_Num_Steps / Me.m_fps_FX_Duration * Me.m_fps
                            ' m_fps stops one below the duration, so the last applied step stays
                            ' below m_Num_Steps. With 255 steps over 25 frames it is 245.
                            If (Me.m_Curr_Step < Me.m_Num_Steps) And Not isCompleted Then
                                Me.m_Comp_Step = Me.m_Curr_Step
                                cpr = ApplyFX(GrfObj, cpr, Me.m_Curr_Step)
                            Else
                                If Me.m_isContinuos Then
                                    Me.m_fps = 0
                                    Me.m_Curr_Step = 0
                                    Me.m_Comp_Step = Me.m_Curr_Step
                                    cpr = ApplyFX(GrfObj, cpr, Me.m_Curr_Step)
                                End If
                            End If
                            ' Step 0 is applied on the first frame after the delay. Step
                            ' m_Num_Steps itself is never applied.
                            m_fps += 1
                            If (Me.m_fps >= Me.m_fps_FX_Duration) Then
                                If Me.m_isContinuos Then
                                    ' With a duration above one frame, NotSet repeats the loop,
                                    ' which runs InitFX and applies step 0 in this same tick.
                                    ' ApplyFX therefore runs twice on the wrap tick. Otherwise
                                    ' InitFX runs on the next tick.
                                    Me.m_CurrState = Grf_Item.VisibleStateEnum.NotSet
                                Else
                                    'set CompleteFlag
                                    Me.m_IsCompleted = True
                                End If
                            End If
                            cpr.isPaintRequired = True
                        Else
                            Me.m_Warmupfps += 1
                            ' No repaint is requested while the start delay counts down.
                            cpr.isPaintRequired = False
                        End If
                    End If
                Loop While Me.m_CurrState = Grf_Item.VisibleStateEnum.NotSet And Me.m_fps_FX_Duration > 1
                cpr.isCompleted = m_IsCompleted
            End If
        End If

        If NextInChain IsNot Nothing Then
            pr = NextInChain.Fps_Tick(GrfObj, pr)
            ' The chain result needs painting if any effect needs it, and is complete only when
            ' all effects are.
            pr.isPaintRequired = pr.isPaintRequired Or cpr.isPaintRequired
            pr.isCompleted = pr.isCompleted And cpr.isCompleted
        End If
        Return pr
    End Function
#End Region

#Region "Init_FX"

    ''' <summary>
    ''' InitFX: set currstep = 0
    '''            IsCompleted = False
    ''' calculat NumSteps
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub InitFX(ByVal GrfObj As Grf_Obj)
        m_Curr_Step = 0
        ' -1 marks that no step has been applied since the restart.
        m_Comp_Step = -1
        m_IsCompleted = False
        m_fps = 0
        m_CurrState = GrfObj.VisibleState
        ' Called last so overrides can replace the step values set above.
        Get_Step_Boundary(GrfObj)
    End Sub

#End Region

#Region "DoFx"
    ''' <summary>
    ''' !!DoFX: iterates between steps, in order to activate a smooth FX-play effect.
    '''  	    if step=0 then  NOTHING is done AT ALL
    ''' resets IsCompleted at the beginning.
    ''' if Steps&gt;NumSteps then EXIT
    ''' 
    ''' if not called by the filter, but by user (TvTitler)
    '''            effect is permanent applied if not SpecificFX and not is StaticFrame
    ''' 
    '''-----------------------------------------------------------------
    ''' This function contains a kind of dispatch function!
    ''' </summary>
    ''' <param name="GrfObj"></param>
    ''' <param name="pr"></param>
    ''' <param name="StepIdx"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' overide in function to be called 
    ''' </remarks>
    Public Overridable Function ApplyFX(ByVal GrfObj As Grf_Obj, ByVal pr As FX_ParametersResult, ByVal StepIdx As Integer) As FX_ParametersResult
        ' Every applied step invalidates the object so it is repainted. Overrides must call this
        ' base version.
        GrfObj.Invalidate_me()
        Return pr
    End Function
#End Region

    ''' <summary>
    ''' Grouped by tens: 0–2 apply to all content, 10–12 skip text, 20–22 apply to text only.
    ''' </summary>
    Public Enum FX_ApplyTypeEnum As Integer
        This_Only = 0
        Child_Only
        ThisAndChild
        This_Only_NoText = 10
        Child_Only_NoText
        ThisAndChild_NoText
        This_Only_OnlyText = 20
        Child_Only_OnlyText
        ThisAndChild_OnlyText
    End Enum

    Public Enum FX_RaiseEventTypeEnum As Integer
        OnShow = 0
        OnHide
        OnPaging
        OnShowAndPaging
        Always = 10
    End Enum

End Class

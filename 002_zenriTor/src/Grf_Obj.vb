''' <summary>
''' Background-filled graphic layer with a show/hide state machine and optional entry and exit
''' effects. setVisibleState(Boolean) records the desired visibility, starts the matching FX_Base
''' when that request changes, and moves the state to Showing/Visible or Hiding/Invisible depending
''' on whether the effect has completed. The parameterless overload re-applies a pending transition
''' at the end of every PaintProcess. PaintProcess lets an active effect draw the frame through
''' PaintApplyFX, optionally via the off-screen bitmap from PaintOnNewBmp, or otherwise paints
''' directly through paintRelative and Redraw. State changes and painting both run under a lock on
''' the instance.
''' </summary>
<Serializable()> _
Public Class Grf_Obj
    Inherits Grf_Layer

    Public m_BackColor As Color
    ''' <summary>
    ''' Copy of the background colour taken in the constructor. int_initialize rebuilds m_BackColor
    ''' from it, and InitData and UpdData change only m_BackColor, so a colour they set is replaced
    ''' by the constructor colour on re-initialisation.
    ''' </summary>
    Public m_BackColor_S As commonObj.Serializable_Color
    Public m_AlphaLevel As Byte
    ''' <summary>
    ''' Alpha captured at construction. Every transition to visible restores AlphaLevel to this
    ''' value, so any alpha set in between is reset on each show.
    ''' </summary>
    Public m_DEF_Alphalevel As Byte
    ''' <summary>
    ''' Time the object stays in the Visible state before PaintProcess starts hiding it; zero
    ''' disables the timeout.
    ''' </summary>
    Public m_objDurationMilliseconds As ULong
    ''' <summary>
    ''' Off-screen bitmap that PaintOnNewBmp reuses across the frames of a post-processing effect;
    ''' PaintProcess disposes it on the first frame painted without an effect.
    ''' </summary>
    Private FX_b As Bitmap
    Public m_FX As FX_Base
    Public m_FX_HIde As FX_Base
    Public m_IsDesiredStateVisible As Boolean = False
    Public m_IsinitialState_Visible As Boolean = False
    Public Property IsInitialState_Visible As Boolean
        Get
            Return m_IsinitialState_Visible
        End Get
        Set(ByVal value As Boolean)
            m_IsinitialState_Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the desired flag to the opposite of the initial state so the following setVisibleState
    ''' sees a change and restarts the effect and the children's initial state. Without this step, a
    ''' call matching the current desired state would only recompute the state.
    ''' </summary>
    Public Overrides Sub int_SetInitialState()
        m_IsDesiredStateVisible = Not IsInitialState_Visible

        setVisibleState(IsInitialState_Visible)
    End Sub
    ''' <summary>
    ''' Applica Stato precedente
    ''' </summary>
    ''' <returns></returns>
    ''' 
    Public Overrides Function setVisibleState() As VisibleStateEnum
        Select Case VisibleState
            Case VisibleStateEnum.Hiding
                Return setVisibleState(False)
            Case VisibleStateEnum.Showing
                Return setVisibleState(True)
        End Select

        Return VisibleState
    End Function
    ''' <summary>
    ''' Setta lo stato overvibile del grafx a visibile o invisibile
    ''' Applica gli FX di visibile ed invisibile
    ''' </summary>
    ''' <param name="DesiredStateIsVisible">True visibile False invisibile il grafx</param>
    ''' <returns>la condizione del grafx</returns>
    Public Overrides Function setVisibleState(ByVal DesiredStateIsVisible As Boolean) As VisibleStateEnum
        SyncLock Me
            ''per evitare che mentre e; in hide richiami in quel punto lo show
            If m_IsDesiredStateVisible <> DesiredStateIsVisible Then

                m_IsDesiredStateVisible = DesiredStateIsVisible

                If m_IsDesiredStateVisible Then
                    AlphaLevel = m_DEF_Alphalevel
                    If m_FX IsNot Nothing Then
                        m_FX.InitFX(Me)
                    End If
                Else
                    If m_FX_HIde IsNot Nothing Then
                        m_FX_HIde.InitFX(Me)
                    End If
                End If
                setChildInitialState(m_IsDesiredStateVisible)
            Else
                '//////////////////////////////////////////////////////
                ''il grafx ha raggiunto lo stato visibile richiesto,
                'non può esserci stata modificata
                'il DesiredStateIsVisible 

            End If

            ' Every call with True restamps m_LastVisibleAT. The display timeout therefore counts
            ' from the most recent such call, which during a show effect is the frame on which the
            ' effect completes.
            If DesiredStateIsVisible Then
                m_IsVisible = True
                m_VisibleState = VisibleStateEnum.Showing
                m_LastVisibleAT = Date.Now
                If m_FX IsNot Nothing Then
                    If m_FX.isCompleted Then
                        m_VisibleState = VisibleStateEnum.Visible

                        m_LastVisibleAT = Date.Now
                    End If
                Else
                    m_VisibleState = VisibleStateEnum.Visible
                    m_LastVisibleAT = Date.Now
                End If
            Else
                m_VisibleState = VisibleStateEnum.Hiding
                If m_FX_HIde IsNot Nothing Then
                    If m_FX_HIde.isCompleted Then
                        m_VisibleState = VisibleStateEnum.Invisible
                        m_IsVisible = False
                    End If
                Else
                    m_VisibleState = VisibleStateEnum.Invisible
                    m_IsVisible = False
                End If

            End If

            Return m_VisibleState
        End SyncLock
    End Function

    Public Property AlphaLevel As Byte
        Get
            Return m_AlphaLevel
        End Get
        Set(ByVal value As Byte)
            m_AlphaLevel = value
            setAlpha(value)
        End Set
    End Property

    Public ReadOnly Property isSolid As Boolean
        Get
            If m_AlphaLevel = 255 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property


    Public ReadOnly Property FX As FX_Base
        Get
            Return m_FX
        End Get
    End Property

    Public ReadOnly Property FX_Hide As FX_Base
        Get
            Return m_FX_HIde
        End Get
    End Property

    Public ReadOnly Property objDurationMilliseconds As ULong
        Get
            Return m_objDurationMilliseconds
        End Get
    End Property

    ''' <summary>
    ''' All constructors chain down to the twelve-argument overload. Unspecified values default to a
    ''' 1x1 size at 0,0, z-order 0, Def_Fillcolor, alpha 255, empty id and substitution id, a
    ''' visible initial state, no effects, no timeout and painting enabled.
    ''' </summary>
    Public Sub New()
        Me.New(New Size(1, 1))
    End Sub


    Public Sub New(ByVal p_size As Size)
        Me.New(New Point(0, 0), p_size, 0)
    End Sub

    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_ZORDER As Integer)
        Me.New(p_pos, p_size, p_ZORDER, Def_Fillcolor, 255)
    End Sub


    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_ZORDER As Integer, ByVal p_BackColor As Color, ByVal p_AlphaLevel As Byte)
        Me.New(p_pos, p_size, p_ZORDER, p_BackColor, p_AlphaLevel, "", True)
    End Sub


    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_ZORDER As Integer, ByVal p_BackColor As Color, ByVal p_AlphaLevel As Byte, ByVal p_id As String, ByVal p_IsInitialstate_Visible As Boolean)
        Me.New(p_pos, p_size, p_ZORDER, p_BackColor, p_AlphaLevel, p_id, p_IsInitialstate_Visible, "")
    End Sub

    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_ZORDER As Integer, ByVal p_BackColor As Color, ByVal p_AlphaLevel As Byte, ByVal p_id As String, ByVal p_IsInitialstate_Visible As Boolean, ByVal p_SubstId As String)
        Me.New(p_pos, p_size, p_ZORDER, p_BackColor, p_AlphaLevel, p_id, Nothing, Nothing, 0, p_IsInitialstate_Visible, p_SubstId)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_ZORDER As Integer,
                   p_BackColor As Color, p_AlphaLevel As Byte, p_id As String, ByVal p_FX As FX_Base, ByVal p_FX_Hide As FX_Base, ByVal p_objDurationMilliseconds As ULong)
        Me.New(p_pos, p_size, p_ZORDER,
                   p_BackColor, p_AlphaLevel, p_id, p_FX, p_FX_Hide, p_objDurationMilliseconds, True)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_ZORDER As Integer,
                   p_BackColor As Color, p_AlphaLevel As Byte, p_id As String, ByVal p_FX As FX_Base, ByVal p_FX_Hide As FX_Base, ByVal p_objDurationMilliseconds As ULong, ByVal p_IsInitialstate_Visible As Boolean)
        Me.New(p_pos, p_size, p_ZORDER,
                   p_BackColor, p_AlphaLevel, p_id, p_FX, p_FX_Hide, p_objDurationMilliseconds, p_IsInitialstate_Visible, "")
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_ZORDER As Integer,
                   p_BackColor As Color, p_AlphaLevel As Byte, p_id As String, ByVal p_FX As FX_Base, ByVal p_FX_Hide As FX_Base, ByVal p_objDurationMilliseconds As ULong, ByVal p_IsInitialstate_Visible As Boolean, ByVal p_Subst_Id As String)
        Me.New(p_pos, p_size, p_ZORDER,
                   p_BackColor, p_AlphaLevel, p_id, p_FX, p_FX_Hide, p_objDurationMilliseconds, p_IsInitialstate_Visible, p_Subst_Id, True)
    End Sub

    ''' <summary>
    ''' Fields are set before setVisibleState runs, because that call reads the effects and the
    ''' default alpha. m_IsDesiredStateVisible starts False, so an initially visible object counts
    ''' as a change: its alpha is re-applied, its show effect initialised and its children updated.
    ''' An initially hidden object only has its state recomputed.
    ''' </summary>
    Public Sub New(p_pos As Point, p_size As Size, p_ZORDER As Integer,
                   p_BackColor As Color, p_AlphaLevel As Byte, p_id As String, ByVal p_FX As FX_Base, ByVal p_FX_Hide As FX_Base, ByVal p_objDurationMilliseconds As ULong, ByVal p_IsInitialstate_Visible As Boolean, ByVal p_Subst_Id As String, ByVal p_ispaintEnabled As Boolean)
        MyBase.New(p_pos, p_size, p_ZORDER, p_id, p_Subst_Id)
        Me.isPaintEnabled = p_ispaintEnabled
        m_Relative_ZORDER = p_ZORDER
        m_AlphaLevel = p_AlphaLevel
        m_DEF_Alphalevel = m_AlphaLevel
        m_BackColor = p_BackColor
        m_BackColor_S = New commonObj.Serializable_Color(m_BackColor)
        m_FX = p_FX
        m_FX_HIde = p_FX_Hide
        m_objDurationMilliseconds = p_objDurationMilliseconds
        Me.setVisibleState(p_IsInitialstate_Visible)
        Me.m_IsinitialState_Visible = p_IsInitialstate_Visible
    End Sub


    ''' <summary>
    ''' Re-primes both effects against this object and re-applies the initial visibility. That
    ''' visibility only restarts an effect if it differs from the last requested state.
    ''' </summary>
    Public Overrides Sub int_initialize()
        MyBase.int_initialize()
        If m_FX IsNot Nothing Then
            m_FX.InitFX(Me)
        End If
        If m_FX_HIde IsNot Nothing Then
            m_FX_HIde.InitFX(Me)
        End If
        setVisibleState(m_IsinitialState_Visible)

        m_BackColor = m_BackColor_S.ToColor
    End Sub


    ''' <summary>
    ''' Fills ClipRectangle with the background colour unless painting is disabled; Grf_Text
    ''' overrides this to draw text instead.
    ''' </summary>
    Public Overridable Sub Redraw(g As Graphics, ClipRectangle As Rectangle)
        If isPaintEnabled Then
            Using l_brush As New SolidBrush(m_BackColor)
                g.FillRectangle(l_brush, ClipRectangle)
            End Using
        End If
    End Sub


    ''' <summary>
    ''' Each frame follows the same order. First a Visible object may time out. Then one effect
    ''' frame is painted if the current transition has a live effect, and otherwise the object is
    ''' painted directly. Finally the transition is re-applied so a completed effect moves the state
    ''' on. A hidden object paints nothing but still runs that last step.
    ''' </summary>
    Public Overrides Sub PaintProcess(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, dst_rect As Rectangle)
        ' DO paint Fx apply and/or forward Child Object Paint Process to Paint layer function

        SyncLock Me

            If Not IsVisible Then

            Else

                ' Example: with a 3000 ms duration, a paint 3001 ms after m_LastVisibleAT starts
                ' hiding, and the same frame is drawn with the hide effect if one is due. Only the
                ' Visible state is checked, so time spent Showing does not count.
                If m_objDurationMilliseconds <> 0 And m_VisibleState = VisibleStateEnum.Visible Then
                    Dim l_elapsed_from_last_show As TimeSpan
                    l_elapsed_from_last_show = Date.Now.Subtract(m_LastVisibleAT)

                    If l_elapsed_from_last_show.TotalMilliseconds > m_objDurationMilliseconds Then
                        ' nascondiamo il layer dopo la scadenza dei millisecondi d showing
                        setVisibleState((False))
                    End If
                End If


                Dim lFxapplied As Boolean = False

                Select Case VisibleState
                    Case VisibleStateEnum.Hiding
                        If IsFxTickRequired(Me.m_FX_HIde) Then
                            Me.PaintApplyFX(sender, e, dst_rect, m_FX_HIde)
                            lFxapplied = True
                        End If
                    Case VisibleStateEnum.Showing
                        If IsFxTickRequired(Me.m_FX) Then
                            Me.PaintApplyFX(sender, e, dst_rect, m_FX)
                            lFxapplied = True
                        End If
                End Select

                ' Direct painting discards the effect bitmap, so the next post-processing effect
                ' allocates a fresh one sized to its rectangle. Here dst_rect itself is shifted by
                ' the paint clip origin, whereas the effect path shifts the rectangle the effect
                ' returns.
                If Not lFxapplied Then
                    If Me.FX_b IsNot Nothing Then
                        Me.FX_b.Dispose()
                        FX_b = Nothing
                    End If
                    dst_rect.X = dst_rect.X + e.ClipRectangle.X
                    dst_rect.Y = dst_rect.Y + e.ClipRectangle.Y

                    paintRelative(sender, e, dst_rect)
                    paintRelative_postProcess(sender, e, dst_rect)

                End If
            End If

            Me.setVisibleState()
        End SyncLock

    End Sub
    ''' <summary>
    ''' Content-drawing hook used by the direct path and by both effect paths; coordinates are the
    ''' target's, or the bitmap's when called from PaintOnNewBmp.
    ''' </summary>
    Protected Overridable Overloads Sub paintRelative(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Dst_rect As Rectangle)
        Me.Redraw(e.Graphics, Dst_rect)
    End Sub
    ''' <summary>
    ''' Override to change color alpha of the Graphix Data (Each derived must override it and implement it)
    ''' </summary>
    ''' <param name="p_Alphavalue">new alpha value</param>
    ''' <remarks></remarks>
    Protected Overridable Sub intSetAlpha(ByVal p_Alphavalue As Byte)


    End Sub
    Public Sub setAlpha(ByVal p_Alphavalue As Integer)
        If p_Alphavalue >= 0 And p_Alphavalue <= 255 Then
            intSetAlpha(CByte(p_Alphavalue))
        End If
    End Sub
    ''' <summary>
    ''' Paint the layers in a new Bitmap to apply pixel post process FX
    ''' </summary>
    ''' <param name="e"></param>
    ''' <param name="p_DstRect"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PaintOnNewBmp(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal p_DstRect As Rectangle) As Bitmap
        If FX_b Is Nothing Then
            If p_DstRect.Width = 0 Then
                p_DstRect.Width = 1
            End If
            If p_DstRect.Height = 0 Then
                p_DstRect.Height = 1
            End If
            If p_DstRect.Width > 0 And p_DstRect.Height > 0 Then

                FX_b = New Bitmap(p_DstRect.Width, p_DstRect.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            Else
                FX_b = New Bitmap(GRF_ConstValues.RES_SD.Width, GRF_ConstValues.RES_SD.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            End If
        End If
        Dim lGr As Graphics = Graphics.FromImage(FX_b)

        Dim lClipRectangle As New Rectangle(0, 0, p_DstRect.Width, p_DstRect.Height)

        Dim l_backBrush As New SolidBrush(Keycolor)
        lGr.FillRectangle(l_backBrush, lClipRectangle)

        l_backBrush.Dispose()


        Dim lEperam = New System.Windows.Forms.PaintEventArgs(lGr, lClipRectangle)
        ''let the virtual function paint

        paintRelative(Me, lEperam, lClipRectangle)
        paintRelative_postProcess(Me, lEperam, lClipRectangle)
        lGr.Dispose()
        lEperam.Dispose()

        Return FX_b
    End Function
    ''' <summary>
    ''' An effect ticks only while incomplete and when its raise type fits the state: OnHide while
    ''' Hiding, OnShow or OnShowAndPaging while Showing, and Always in any state. And binds tighter
    ''' than Or, so each pairing is evaluated as a unit.
    ''' </summary>
    Private Function IsFxTickRequired(ByVal FX As FX_Base) As Boolean
        Dim res As Boolean = False

        If FX IsNot Nothing Then
            If Not FX.isCompleted Then
                If (Me.VisibleState = VisibleStateEnum.Hiding And FX.FX_RaiseEventType = FX_Base.FX_RaiseEventTypeEnum.OnHide Or
                    (Me.VisibleState = VisibleStateEnum.Showing And FX.FX_RaiseEventType = FX_Base.FX_RaiseEventTypeEnum.OnShow) Or
                    ((Me.VisibleState = VisibleStateEnum.Showing And FX.FX_RaiseEventType = FX_Base.FX_RaiseEventTypeEnum.OnShowAndPaging)) Or
                    (FX.FX_RaiseEventType = FX_Base.FX_RaiseEventTypeEnum.Always)) Then
                    res = True
                End If
            End If

        End If

        Return res
    End Function
    ''' <summary>
    ''' With post-processing, the object is rendered off-screen and handed to Fps_Tick, and the
    ''' returned bitmap is scaled into the returned rectangle. Without it, the object repaints
    ''' itself into that rectangle. Either way the rectangle is offset by the paint clip origin, and
    ''' nothing is drawn when the result reports no paint required.
    ''' </summary>
    Private Function PaintApplyFX(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Dst_Rect As Rectangle, ByVal FX As FX_Base) As FX_ParametersResult
        Dim res As New FX_ParametersResult(Dst_Rect)

        If FX.isPostProcessRequired Then
            res.b = PaintOnNewBmp(e, Dst_Rect)
        End If
        res = FX.Fps_Tick(Me, res)
        res.FX_Rect.X = res.FX_Rect.X + e.ClipRectangle.X
        res.FX_Rect.Y = res.FX_Rect.Y + e.ClipRectangle.Y
        If res.isPaintRequired Then

            If FX.isPostProcessRequired Then
                e.Graphics.DrawImage(res.b,
                                 res.FX_Rect.X,
                                 res.FX_Rect.Y,
                                 res.FX_Rect.Width,
                                 res.FX_Rect.Height)
            Else
                paintRelative(sender, e, res.FX_Rect)
                paintRelative_postProcess(sender, e, res.FX_Rect)
            End If

        End If

        Return res
    End Function


    ''' <summary>
    ''' Takes the background colour from the entry for Substitution_Id when present and leaves it
    ''' unchanged otherwise. The show effect is re-primed for the Always, OnPaging, OnShowAndPaging
    ''' and OnShow raise types; the hide effect is not touched.
    ''' </summary>
    Public Overrides Sub InitData(ByVal datadictionary As System.Collections.Generic.Dictionary(Of String, commonObj.SubstDataElement))
        MyBase.InitData(datadictionary)
        Dim l_data As New commonObj.SubstDataElement

        If datadictionary.TryGetValue(Substitution_Id, l_data) Then
            Me.m_BackColor = l_data.backColor
        End If

        If m_FX IsNot Nothing Then
            If m_FX.m_FX_RaiseEventType = FX_Base.FX_RaiseEventTypeEnum.Always Or
                m_FX.m_FX_RaiseEventType = FX_Base.FX_RaiseEventTypeEnum.OnPaging Or
                m_FX.m_FX_RaiseEventType = FX_Base.FX_RaiseEventTypeEnum.OnShowAndPaging Or
                m_FX.m_FX_RaiseEventType = FX_Base.FX_RaiseEventTypeEnum.OnShow Then
                m_FX.InitFX(Me)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Unlike InitData, only the background colour is refreshed and no effect is restarted.
    ''' </summary>
    Public Overrides Sub UpdData(ByVal datadictionary As System.Collections.Generic.Dictionary(Of String, commonObj.SubstDataElement))
        MyBase.UpdData(datadictionary)

        Dim l_data As New commonObj.SubstDataElement

        If datadictionary.TryGetValue(Substitution_Id, l_data) Then
            Me.m_BackColor = l_data.backColor
        End If

    End Sub
End Class

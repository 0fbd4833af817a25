' Text layer drawn in its own foreground colour, font and alignment, which can scroll continuously
' left, right, up or down, or move a page at a time. Redraw measures the text and fills a zero
' maximum size from that measurement. It then either draws the text in place or clips to the
' maximum size and draws at a position that ApplyScroll advances and keeps between frames.
' InitData and UpdData replace the text from a substitution dictionary, and int_initialize
' rebuilds the formatting objects and restarts scrolling.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text


<Serializable()> _
Public Class Grf_Text
    Inherits Grf_Obj
    Public Enum TextScroll_Direction_Enum
        none
        Left
        Right
        Up
        Down
        page
        halfPage
        Line
    End Enum

    ''' <summary>
    ''' m_ScrollPixels is the step taken per Redraw, and m_scrollspacingPixels is the extra distance
    ''' scrolled past the text before it wraps; every constructor overwrites both field defaults.
    ''' </summary>
    Public m_ScrollPixels As Integer = 0
    Public m_scrollspacingPixels As Integer = 50
    ''' <summary>
    ''' When True, the next ApplyScroll moves the text to its start position. The constructor and
    ''' int_initialize set it, and ApplyScroll clears it.
    ''' </summary>
    Protected m_isInitRequired As Boolean = True
    Public m_Scroll_Direction As TextScroll_Direction_Enum
    ''' <summary>
    ''' Draw position of the moving text, fed back into ApplyScroll on every frame.
    ''' </summary>
    Public m_CurrRelativeScrollPositionValue As Point
    Public m_InitialRelativeScrollPositionValue As Point
    ''' <summary>
    ''' Not serialized; int_initialize rebuilds it from m_Alignement.
    ''' </summary>
    <NonSerialized()> _
    Protected m_Format As StringFormat
    Public m_Alignement As Integer
    Public m_font As commonObj.SerializableFont
    Public m_font_original As commonObj.SerializableFont
    Public m_Text As String
    Public m_ForeColor As Color
    Public m_ForeColor_S As commonObj.Serializable_Color
    ''' <summary>
    ''' Box used for clipping and scrolling. A zero width or height is replaced by the measured text
    ''' size on the first Redraw.
    ''' </summary>
    Public m_Max_Size As Size
    Public m_Txt_offset_X As Integer = 0
    Public m_FontHeight As Integer
    ''' <summary>
    ''' True unless the position-only constructor is used. It decides whether Redraw fits
    ''' overflowing text to the clip width or stretches the text rectangle to the clip height.
    ''' </summary>
    Public m_is_SizeForced As Boolean = False
    Protected m_CurrPage As Integer = 0
    ''' <summary>
    ''' One-shot page requests, consumed by the next ApplyScroll.
    ''' </summary>
    Protected m_isPgDwRequired As Boolean = False
    Protected m_isPgUpRequired As Boolean = False


    Public ReadOnly Property scrollpixels As Integer
        Get
            Return m_ScrollPixels
        End Get

    End Property

    Public ReadOnly Property ScrollspacingPixels As Integer
        Get
            Return m_scrollspacingPixels
        End Get

    End Property

    Public ReadOnly Property SCroll_Direction As TextScroll_Direction_Enum
        Get
            Return m_Scroll_Direction
        End Get
    End Property


    ''' <summary>
    ''' Defaults are position 0,0, empty text, an 8-point font named "system", z-order 0, opaque
    ''' alpha, empty ids, Def_Backcolor and Def_ForeColor.
    ''' </summary>
    Public Sub New()
        Me.New(New Point(0, 0), "", New Font("system", 8),
               0, 255, "", "", Def_Backcolor, Def_ForeColor)
    End Sub
    ''' <summary>
    ''' Passes a 0x0 size so both limits come from the measured text, and clears m_is_SizeForced
    ''' after the chained constructor has set it.
    ''' </summary>
    Public Sub New(ByVal p_pos As Point, ByVal p_Text As String, ByVal p_Font As Font,
               ByVal p_ZORDER As Integer, ByVal iAlpha As Byte, p_SubstitutuionID As String, p_Id As String, p_BackColor As Color, p_ForeColor As Color)

        Me.New(p_pos, New Size(0, 0), p_Text,
            p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, True)

        m_is_SizeForced = False
    End Sub


    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Text As String, ByVal p_Font As Font,
               ByVal p_ZORDER As Integer, ByVal iAlpha As Byte, p_SubstitutuionID As String, p_Id As String, p_BackColor As Color, p_ForeColor As Color)

        Me.New(p_pos, p_size, p_Text,
            p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, True)
    End Sub
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Text As String,
               ByVal p_Font As Font, ByVal p_ZORDER As Integer, ByVal iAlpha As Byte,
               p_SubstitutuionID As String, p_Id As String, p_BackColor As Color,
               p_ForeColor As Color, p_isInitialstate_Visible As Boolean)
        Me.New(p_pos, p_size, p_Text,
            p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, p_isInitialstate_Visible, StringAlignment.Near)

    End Sub
    ''' <summary>
    ''' The scroll step defaults to 10 pixels and the spacing to 0.
    ''' </summary>
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Text As String,
               ByVal p_Font As Font, ByVal p_ZORDER As Integer, ByVal iAlpha As Byte,
               p_SubstitutuionID As String, p_Id As String,
               p_BackColor As Color, p_ForeColor As Color, p_isInitialstate_Visible As Boolean,
               ByVal p_Alignement As StringAlignment, p_TextScrollDirection As TextScroll_Direction_Enum)
        Me.New(p_pos, p_size, p_Text, p_Font,
               p_ZORDER, iAlpha, p_SubstitutuionID, p_Id,
               p_BackColor, p_ForeColor,
               p_isInitialstate_Visible, p_Alignement,
               p_TextScrollDirection, 10, 0)

    End Sub


    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Text As String,
               ByVal p_Font As Font, ByVal p_ZORDER As Integer, ByVal iAlpha As Byte,
               p_SubstitutuionID As String, p_Id As String, p_BackColor As Color,
               p_ForeColor As Color, p_isInitialstate_Visible As Boolean,
               ByVal p_Alignement As StringAlignment)

        Me.New(p_pos, p_size, p_Text, p_Font,
               p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, p_isInitialstate_Visible, p_Alignement, TextScroll_Direction_Enum.none, 0, 0)

    End Sub
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Text As String,
            ByVal p_Font As Font, ByVal p_ZORDER As Integer, ByVal iAlpha As Byte,
            p_SubstitutuionID As String, p_Id As String, p_BackColor As Color, p_ForeColor As Color,
            p_isInitialstate_Visible As Boolean, p_TextScrollDirection As TextScroll_Direction_Enum, p_ScrollPixels As Integer, p_ScrollSpacingPixels As Integer)

        Me.New(p_pos, p_size, p_Text, p_Font,
                 p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, p_isInitialstate_Visible, StringAlignment.Near, p_TextScrollDirection, p_ScrollPixels, p_ScrollSpacingPixels)

    End Sub
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Text As String, ByVal p_Font As Font,
               ByVal p_ZORDER As Integer, ByVal iAlpha As Byte, p_SubstitutuionID As String, p_Id As String,
                ByVal p_BackColor As Color, p_ForeColor As Color, p_isInitialstate_Visible As Boolean, ByVal p_Alignement As StringAlignment,
                p_TextScrollDirection As TextScroll_Direction_Enum, p_ScrollPixels As Integer, p_ScrollSpacingPixels As Integer)

        ' When only a substitution id is given, it doubles as the object id: substitution "T1"
        ' with id "" gives id "T1". Otherwise p_Id is used as passed. The base receives no effects
        ' and no display timeout.
        MyBase.New(p_pos, p_size, p_ZORDER,
                            p_BackColor, iAlpha, If(p_SubstitutuionID <> "" And p_Id = "", p_SubstitutuionID, p_Id), p_isInitialstate_Visible, p_SubstitutuionID)
        m_is_SizeForced = True
        m_font = New commonObj.SerializableFont(p_Font)
        m_SubstitutionId = p_SubstitutuionID
        m_font_original = New commonObj.SerializableFont(p_Font)
        m_ForeColor = p_ForeColor
        m_ForeColor_S = New commonObj.Serializable_Color(Me.m_ForeColor)
        m_Max_Size = p_size
        m_Text = p_Text
        m_Alignement = p_Alignement
        m_Format = New StringFormat()
        m_Format.Alignment = p_Alignement
        m_scrollspacingPixels = p_ScrollSpacingPixels
        m_ScrollPixels = p_ScrollPixels
        m_Scroll_Direction = p_TextScrollDirection
        m_isInitRequired = True
        ' Font descent plus one, from the family's cell descent over its em height. A 16-point
        ' font with descent 512 and em height 2048 gives 16*0.25+1 = 5.
        m_FontHeight = p_Font.Size * p_Font.FontFamily.GetCellDescent(FontStyle.Regular) / p_Font.FontFamily.GetEmHeight(FontStyle.Regular) + 1
    End Sub
    ''' <summary>
    ''' Kindly Override this sub to autoadapt font size
    ''' </summary>
    ''' <param name="sz"></param>
    ''' <remarks>This Sub is useful when Force Lenght from Derived class to adapt the text in the forced field</remarks>
    Protected Overridable Function AdaptFontSize(ByVal sz As Size, ByVal g As Graphics) As Integer
        ' Redraw adds the returned value as a vertical offset to the text rectangle; the base
        ' returns 0, which leaves the text at the top.
        Return 0
    End Function
    ''' <summary>
    ''' Measures twice: once unwrapped to fill a zero maximum size, then wrapped at the maximum
    ''' width to get the height. The width is never below the clip width. Scrolling or paging text
    ''' is drawn inside a clip of the maximum size at the position kept by ApplyScroll; other text
    ''' is drawn at the clip origin plus the X offset.
    ''' </summary>
    Public Overloads Overrides Sub Redraw(g As Graphics, ClipRectangle As Rectangle)
        Dim l_CurrentFTSize As SizeF
        l_CurrentFTSize = g.MeasureString(m_Text, (m_font.ToFont))
        ' Both measured dimensions are padded by one pixel, and the Single measure is rounded when
        ' converted to Integer.
        Dim l_TextSize As New Size(l_CurrentFTSize.Width + 1, l_CurrentFTSize.Height + 1)
        Dim l_currHeightOffset As Integer = 0

        If m_Max_Size.Width = 0 Then
            m_Max_Size.Width = l_TextSize.Width
        End If


        If m_Max_Size.Height = 0 Then
            m_Max_Size.Height = l_TextSize.Height


        End If
        l_CurrentFTSize = g.MeasureString(m_Text, m_font.ToFont, Me.m_Max_Size.Width)
        l_TextSize = New Size(l_CurrentFTSize.Width + 1, l_CurrentFTSize.Height + 1)

        If l_TextSize.Width < ClipRectangle.Width Then
            l_TextSize.Width = ClipRectangle.Width
        End If
        If m_is_SizeForced Then
            ' Example: measured width 260, clip width 200, X offset 5 and relative X 0 give 265 >
            ' 200, so the width becomes 195 and AdaptFontSize may shift the text down.
            If l_TextSize.Width + RelativePosition.X + m_Txt_offset_X > ClipRectangle.Width Then

                'align the Clip rectangle to start point right Size.Width-TextSize.Width
                l_TextSize.Width = ClipRectangle.Width - m_Txt_offset_X
                l_currHeightOffset = Me.AdaptFontSize(l_TextSize, g)

            End If
        Else
            ' Without a forced size, the text rectangle takes the clip height less the object's
            ' relative Y instead of the measured height.
            l_TextSize.Height = ClipRectangle.Height - Me.m_RelativePosition.Y

        End If

        ' Only Left and Right scrolling, a pending page request or a kept page offset take the
        ' clipped, moving path. Every other case draws the text in place.
        If Me.m_Scroll_Direction <> TextScroll_Direction_Enum.Left And Me.m_Scroll_Direction <> TextScroll_Direction_Enum.Right And Not m_isPgDwRequired And Not m_isPgUpRequired And (m_isInitRequired OrElse Me.m_CurrRelativeScrollPositionValue.Y = ClipRectangle.Y) Then
            g.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
            Using l_Brush As New SolidBrush(m_ForeColor), l_Font As Font = m_font.ToFont
                g.DrawString(m_Text, l_Font, l_Brush,
                             New Rectangle(ClipRectangle.X + m_Txt_offset_X, ClipRectangle.Y + l_currHeightOffset, l_TextSize.Width, l_TextSize.Height), m_Format)
            End Using

        Else
            ' The previous clip is saved and restored around the moving text so later drawing on g
            ' is unaffected; both regions are disposed afterwards.
            Dim currClip As Region = g.Clip
            ClipRectangle.Height = Me.m_Max_Size.Height
            ClipRectangle.Width = Me.m_Max_Size.Width
            Dim l_newClip As New Region(ClipRectangle)
            g.Clip = l_newClip
            ' The scroll position persists between frames. The size passed is the object's width,
            ' with the height grown to the wrapped text when it is taller.
            Dim l_ScrollTextSize As New Size(MyBase.Size.Width, Math.Max(MyBase.Size.Height, CInt(Math.Ceiling(l_CurrentFTSize.Height))))
            ' The rectangle passed uses the object's height rather than the clip height, and
            ' ApplyScroll uses that height as the page step.
            Me.m_CurrRelativeScrollPositionValue = Me.ApplyScroll(New Rectangle(ClipRectangle.X + m_Txt_offset_X, ClipRectangle.Y, ClipRectangle.Width, Me.Size.Height), Me.m_CurrRelativeScrollPositionValue, l_ScrollTextSize, Me.m_Scroll_Direction)
            Using l_Brush As New SolidBrush(m_ForeColor), l_Font As Font = m_font.ToFont
                g.DrawString(m_Text, l_Font, l_Brush,
                             New Rectangle(m_CurrRelativeScrollPositionValue.X, m_CurrRelativeScrollPositionValue.Y, ClipRectangle.Width, l_ScrollTextSize.Height), m_Format)
            End Using
            g.Clip = currClip
            l_newClip.Dispose()
            currClip.Dispose()
        End If
        Me.Validate_me()
    End Sub

    ''' <summary>
    ''' Returns the next draw position from lastpos. The first call after m_isInitRequired places
    ''' the text just outside the box on the side it enters from, or at the origin for paging, and
    ''' applies the first step in the same call. The branch taken follows the object's own
    ''' m_Scroll_Direction.
    ''' </summary>
    Protected Function ApplyScroll(ByVal ClipRectangle As Rectangle, ByVal lastpos As Point, ByVal textsize As Size, ByVal scrolltype As TextScroll_Direction_Enum) As Point

        If m_isInitRequired Then
            Select Case Me.m_Scroll_Direction
                Case TextScroll_Direction_Enum.Left
                    lastpos = New Point(ClipRectangle.X + Me.m_Max_Size.Width, ClipRectangle.Y)
                Case TextScroll_Direction_Enum.Right
                    lastpos = New Point(ClipRectangle.X - Me.m_Max_Size.Width, ClipRectangle.Y)
                Case TextScroll_Direction_Enum.Down
                    lastpos = New Point(ClipRectangle.X, ClipRectangle.Y - Me.m_Max_Size.Height)
                Case TextScroll_Direction_Enum.Up
                    lastpos = New Point(ClipRectangle.X, ClipRectangle.Y + Me.m_Max_Size.Height)
                Case TextScroll_Direction_Enum.page
                    lastpos = New Point(ClipRectangle.X, ClipRectangle.Y)
                Case Else
                    lastpos = New Point(ClipRectangle.X, ClipRectangle.Y)


            End Select
            m_isInitRequired = False
        End If


        Select Case Me.SCroll_Direction
            ' Example for Left: box X 0, maximum width 200, text width 300, spacing 50, step 10.
            ' The first call returns 190; once X drops below -350, at -360, it jumps back to 200
            ' and the text re-enters from the right.
            Case TextScroll_Direction_Enum.Left
                lastpos.X = lastpos.X - m_ScrollPixels
                If lastpos.X < ClipRectangle.X - textsize.Width - m_scrollspacingPixels Then
                    lastpos.X = ClipRectangle.X + m_Max_Size.Width
                End If
            Case TextScroll_Direction_Enum.Right
                lastpos.X = lastpos.X + m_ScrollPixels
                If lastpos.X > textsize.Width + m_scrollspacingPixels + ClipRectangle.X Then
                    lastpos.X = ClipRectangle.X - m_Max_Size.Width
                End If
            Case TextScroll_Direction_Enum.Up
                lastpos.Y = lastpos.Y - m_ScrollPixels
                If lastpos.Y < ClipRectangle.Y - textsize.Height - m_scrollspacingPixels Then
                    lastpos.Y = ClipRectangle.Y + m_Max_Size.Height
                End If
            Case TextScroll_Direction_Enum.Down
                lastpos.Y = lastpos.Y + m_ScrollPixels
                If lastpos.Y > textsize.Height + m_scrollspacingPixels - ClipRectangle.Y Then
                    lastpos.Y = ClipRectangle.Y - m_Max_Size.Height
                End If
            Case Else
                ' Page down moves up by one box height, but no further than the point where the
                ' text bottom meets the box bottom. With box Y 0, height 100 and text height 350,
                ' the position goes 0, -100, -200, then -250. Page up moves down by one height and
                ' stops at the box top.
                If m_isPgDwRequired Then

                    lastpos.Y = lastpos.Y - ClipRectangle.Height
                    If lastpos.Y < ClipRectangle.Y - textsize.Height + ClipRectangle.Height Then
                        lastpos.Y = ClipRectangle.Y - textsize.Height + ClipRectangle.Height
                    End If
                    m_isPgDwRequired = False
                End If
                If m_isPgUpRequired Then

                    lastpos.Y = lastpos.Y + ClipRectangle.Height
                    If lastpos.Y > ClipRectangle.Y Then
                        lastpos.Y = ClipRectangle.Y
                    End If
                    m_isPgUpRequired = False
                End If
        End Select
        Return lastpos
    End Function

    Public Overrides Sub InitData(ByVal datadictionary As System.Collections.Generic.Dictionary(Of String, commonObj.SubstDataElement))
        MyBase.InitData(datadictionary)
        Dim l_data As New commonObj.SubstDataElement
        ' A blank Substitution_Id leaves the text alone. A missing key clears it to an empty
        ' string, and the setter invalidates the object either way.
        If Me.Substitution_Id.Trim <> "" Then
            If datadictionary.TryGetValue(Substitution_Id, l_data) Then
                Me.text = l_data.Text
            Else
                text = ""
            End If
        End If

    End Sub


    ''' <summary>
    ''' Same text lookup as InitData, run after the base has refreshed the background colour.
    ''' </summary>
    Public Overrides Sub UpdData(ByVal datadictionary As System.Collections.Generic.Dictionary(Of String, commonObj.SubstDataElement))
        MyBase.UpdData(datadictionary)

        Dim l_data As New commonObj.SubstDataElement
        If Me.Substitution_Id.Trim <> "" Then
            If datadictionary.TryGetValue(Substitution_Id, l_data) Then
                Me.text = l_data.Text
            Else
                Me.text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Setting the text only stores it and calls Invalidate_me, and Redraw calls Validate_me once
    ''' it has drawn. m_Max_Size keeps its first measured limits, so new text does not resize the
    ''' box.
    ''' </summary>
    Public Property text As String
        Get
            Return m_Text
        End Get

        Set(ByVal value As String)
            If Me.width = 0 Then
            End If
            m_Text = value
            Invalidate_me()
        End Set
    End Property


    ''' <summary>
    ''' Restarts scrolling from its start position and rebuilds the colour, the StringFormat and the
    ''' original font copy from the serialized fields. m_font_original becomes a copy of the current
    ''' font, not of the constructor's font.
    ''' </summary>
    Public Overrides Sub int_initialize()
        MyBase.int_initialize()
        Me.m_isInitRequired = True
        m_ForeColor = m_ForeColor_S.ToColor
        m_Format = New StringFormat()
        m_Format.Alignment = CType(Me.m_Alignement, StringAlignment)
        m_font_original = New commonObj.SerializableFont(m_font.ToFont)

    End Sub
End Class

' Grf_Text_MultiLine draws a block of text wrapped to the element's maximum width, with optional
' scrolling. Its constructors differ only in which arguments they fill with defaults, and they all
' end in the 15-argument form that hands everything to Grf_Text. The page hooks only set request
' flags held by the base class. Redraw measures the wrapped text, limits drawing to the given
' rectangle, moves the scroll position through ApplyScroll and stores it for the next call, then
' draws and restores the caller's clip.
Imports System.Drawing

<Serializable()> _
Public Class Grf_Text_MultiLine
    Inherits Grf_Text

#Region "constructors"
    ''' <summary>
    ''' constructor
    ''' </summary>
    ''' <param name="iAlpha">Alpha value. 0 trasparent 255 solid color. transparency is managed for grfxTextSurface, (not for direct texSurface) </param>
    ''' <param name="p_SubstitutuionID">substitution string delimited (ex. %STRING%) used as dictionary key for unicode data to be rendered</param>
    Public Sub New(ByVal p_pos As System.Drawing.Point, _
                   ByVal p_Text As String, _
                   ByVal p_Font As System.Drawing.Font, _
                   ByVal p_ZORDER As Integer, _
                   ByVal iAlpha As Byte, _
                   ByVal p_SubstitutuionID As String, _
                   ByVal p_Id As String, _
                   ByVal p_BackColor As System.Drawing.Color, _
                   ByVal p_ForeColor As System.Drawing.Color)
        ' Size is 0×0 and the item starts visible; the call then goes through the 11-argument
        ' constructor.
        Me.New(p_pos, _
               New Size(0, 0), _
               p_Text, _
               p_Font, _
               p_ZORDER, _
               iAlpha, _
               p_SubstitutuionID, _
               p_Id, _
               p_BackColor, _
               p_ForeColor, _
               True)
    End Sub

    Public Sub New(ByVal p_pos As System.Drawing.Point, _
                   ByVal p_size As System.Drawing.Size, _
                   ByVal p_Text As String, _
                   ByVal p_Font As System.Drawing.Font, _
                   ByVal p_ZORDER As Integer, _
                   ByVal iAlpha As Byte, _
                   ByVal p_SubstitutuionID As String, _
                   ByVal p_Id As String, _
                   ByVal p_BackColor As System.Drawing.Color, _
                   ByVal p_ForeColor As System.Drawing.Color)
        ' Same as the 11-argument form with the item starting visible.
        Me.New(p_pos, _
               p_size, _
               p_Text, _
               p_Font, _
               p_ZORDER, _
               iAlpha, _
               p_SubstitutuionID, _
               p_Id, _
               p_BackColor, _
               p_ForeColor, _
               True)
    End Sub

    ''' <param name="iAlpha">Alpha value. 0 trasparent 255 solid color. transparency is managed for grfxTextSurface, (not for direct texSurface) </param>
    ''' <param name="p_SubstitutuionID">substitution string delimited (ex. %STRING%) used as dictionary key for unicode data to be rendered</param>
    Public Sub New(ByVal p_pos As System.Drawing.Point, _
                   ByVal p_size As System.Drawing.Size, _
                   ByVal p_Text As String, _
                   ByVal p_Font As System.Drawing.Font, _
                   ByVal p_ZORDER As Integer, _
                   ByVal iAlpha As Byte, _
                   ByVal p_SubstitutuionID As String, _
                   ByVal p_Id As String, _
                   ByVal p_BackColor As System.Drawing.Color, _
                   ByVal p_ForeColor As System.Drawing.Color, _
                   ByVal p_isInitialstate_Visible As Boolean)
        ' Fills in Near alignment and no scroll direction, which resolves to the 13-argument
        ' constructor; that one adds 10 scroll pixels and 0 spacing.
        Me.New(p_pos, _
               p_size, _
               p_Text, _
               p_Font, _
               p_ZORDER, _
               iAlpha, _
               p_SubstitutuionID, _
               p_Id, _
               p_BackColor, _
               p_ForeColor, _
               p_isInitialstate_Visible, _
               StringAlignment.Near, _
               TextScroll_Direction_Enum.none)
    End Sub

    Public Sub New(ByVal p_pos As System.Drawing.Point, _
                   ByVal p_size As System.Drawing.Size, _
                   ByVal p_Text As String, _
                   ByVal p_Font As System.Drawing.Font, _
                   ByVal p_ZORDER As Integer, _
                   ByVal iAlpha As Byte, _
                   ByVal p_SubstitutuionID As String, _
                   ByVal p_Id As String, _
                   ByVal p_BackColor As System.Drawing.Color, _
                   ByVal p_ForeColor As System.Drawing.Color, _
                   ByVal p_isInitialstate_Visible As Boolean, _
                   ByVal p_FXTextScrollType As TextScroll_Direction_Enum)
        ' Forwards to the 15-argument constructor with Near alignment, scroll direction none, 10
        ' scroll pixels and 0 spacing.
        Me.New(p_pos, _
               p_size, _
               p_Text, _
               p_Font, _
               p_ZORDER, _
               iAlpha, _
               p_SubstitutuionID, _
               p_Id, _
               p_BackColor, _
               p_ForeColor, _
               p_isInitialstate_Visible, _
               StringAlignment.Near, _
               TextScroll_Direction_Enum.none, _
               10, _
               0)

    End Sub

    Public Sub New(ByVal p_pos As System.Drawing.Point, _
                   ByVal p_size As System.Drawing.Size, _
                   ByVal p_Text As String, _
                   ByVal p_Font As System.Drawing.Font, _
                   ByVal p_ZORDER As Integer, _
                   ByVal iAlpha As Byte, _
                   ByVal p_SubstitutuionID As String, _
                   ByVal p_Id As String, _
                   ByVal p_BackColor As System.Drawing.Color, _
                   ByVal p_ForeColor As System.Drawing.Color, _
                   ByVal p_isInitialstate_Visible As Boolean, _
                   ByVal p_Alignement As StringAlignment, _
                   ByVal p_FXTextScrollType As TextScroll_Direction_Enum)
        ' Keeps the given alignment and scroll direction and passes 10 scroll pixels
        ' and 0 spacing pixels.
        Me.New(p_pos, _
               p_size, _
               p_Text, _
               p_Font, _
               p_ZORDER, _
               iAlpha, _
               p_SubstitutuionID, _
               p_Id, _
               p_BackColor, _
               p_ForeColor, _
               p_isInitialstate_Visible, _
               p_Alignement, _
               p_FXTextScrollType, _
               10, _
               0)

    End Sub

    ''' <summary>
    ''' Same as the full constructor with alignment fixed to Near.
    ''' </summary>
    Public Sub New(ByVal p_pos As System.Drawing.Point, _
                   ByVal p_size As System.Drawing.Size, _
                   ByVal p_Text As String, _
                   ByVal p_Font As System.Drawing.Font, _
                   ByVal p_ZORDER As Integer, _
                   ByVal iAlpha As Byte, _
                   ByVal p_SubstitutuionID As String, _
                   ByVal p_Id As String, _
                   ByVal p_BackColor As System.Drawing.Color, _
                   ByVal p_ForeColor As System.Drawing.Color, _
                   ByVal p_isInitialstate_Visible As Boolean, _
                   ByVal p_TextScrollDirection As TextScroll_Direction_Enum, _
                   ByVal p_ScrollPixels As Integer, _
                   ByVal p_ScrollSpacingPixels As Integer)
        Me.New(p_pos, _
               p_size, _
               p_Text, _
               p_Font, _
               p_ZORDER, _
               iAlpha, _
               p_SubstitutuionID, _
               p_Id, _
               p_BackColor, _
               p_ForeColor, _
               p_isInitialstate_Visible, _
               StringAlignment.Near, _
               p_TextScrollDirection, _
               p_ScrollPixels, _
               p_ScrollSpacingPixels)
    End Sub
    ''' <summary>
    ''' Every other parameterised constructor ends here; all values go unchanged to Grf_Text.
    ''' </summary>
    Public Sub New(ByVal p_pos As System.Drawing.Point, _
                   ByVal p_size As System.Drawing.Size, _
                   ByVal p_Text As String, _
                   ByVal p_Font As System.Drawing.Font, _
                   ByVal p_ZORDER As Integer, _
                   ByVal iAlpha As Byte, _
                   ByVal p_SubstitutuionID As String, _
                   ByVal p_Id As String, _
                   ByVal p_BackColor As System.Drawing.Color, _
                   ByVal p_ForeColor As System.Drawing.Color, _
                   ByVal p_isInitialstate_Visible As Boolean, _
                   ByVal p_Alignement As StringAlignment, _
                   ByVal p_TextScrollDirection As TextScroll_Direction_Enum, _
                   ByVal p_ScrollPixels As Integer, _
                   ByVal p_ScrollSpacingPixels As Integer)
        MyBase.New(p_pos, _
        p_size, _
        p_Text, _
        p_Font, _
        p_ZORDER, _
        iAlpha, _
        p_SubstitutuionID, _
        p_Id, _
        p_BackColor, _
        p_ForeColor, _
        p_isInitialstate_Visible, _
        p_Alignement, _
        p_TextScrollDirection, _
        p_ScrollPixels, _
        p_ScrollSpacingPixels)

    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "prop and vars"
    Public m_CurrPosy As Integer = 0
#End Region

#Region "methods"
    ''' <summary>
    ''' Action to be performed on pageDw, Selection Up
    ''' </summary>
    Protected Overrides Sub int_Page_next(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))
        ' Only raises the page-down request flag; no position changes or drawing happen in this
        ' call.
        m_isPgDwRequired = True
    End Sub

    ''' <summary>
    ''' Action to be performed on pageUp, Selection down
    ''' </summary>
    Protected Overrides Sub int_Page_Prev(ByVal id As String, ByVal source As String, ByVal DataObj As Dictionary(Of String, commonObj.SubstDataElement))
        ' Only raises the page-up request flag.
        m_isPgUpRequired = True
    End Sub

    Public Overrides Sub Redraw(ByVal g As System.Drawing.Graphics, ByVal ClipRectangle As Rectangle)
        'm_Font Required to draw string as an input to obtain text Size 
        Dim l_font As Font = m_font.ToFont()
        ' Passing a width makes MeasureString wrap at m_Max_Size.Width, so the height covers every
        ' wrapped line.
        Dim l_Sz_f As SizeF = g.MeasureString(m_Text, l_font, m_Max_Size.Width) 'use same procedure as Grf_text into Grf_base
        ' Adds one pixel to each side after CInt's rounding, so the layout box is not smaller than
        ' the measured text. For example, a width of 120.4 becomes 121.
        Dim l_Sz = New Size(CInt(l_Sz_f.Width) + 1, CInt(l_Sz_f.Height) + 1)

        ' Keeps the caller's clip so it can be put back after drawing inside ClipRectangle.
        Dim savedclip As Region = g.Clip
        Dim newclip As New Region(ClipRectangle)
        g.Clip = newclip

        ' The result is stored back, so each Redraw moves the scroll one step on from the previous
        ' position.
        m_CurrRelativeScrollPositionValue = Me.ApplyScroll(ClipRectangle, m_CurrRelativeScrollPositionValue, _
                                       l_Sz, _
                                       m_Scroll_Direction)
        Using l_brush As New SolidBrush(m_ForeColor)
            ' The layout box starts at the scroll position with the measured size. Parts that
            ' scroll outside ClipRectangle are cut off by the clip set above.
            g.DrawString(m_Text, l_font, l_brush, _
                         New Rectangle(m_CurrRelativeScrollPositionValue.X, m_CurrRelativeScrollPositionValue.Y, l_Sz.Width, l_Sz.Height), _
                         m_Format)
        End Using

        ' The saved clip is restored before the regions are disposed, so the caller's Graphics
        ' ends up as it was.
        g.Clip = savedclip
        savedclip.Dispose()
        newclip.Dispose()
        ' ToFont creates a font on each call, so it is disposed here after drawing.
        l_font.Dispose()

        ' Marks the element as drawn once the text has been painted.
        Validate_me()

    End Sub

#End Region


End Class

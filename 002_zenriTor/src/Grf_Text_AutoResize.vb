' Provides a text item that shrinks its font until the text fits the available width. The
' constructors chain to one full base constructor, filling in defaults for size, alignment and
' scrolling. The constructor without a size marks the size as not forced. AdaptFontSize returns a
' vertical offset that keeps the smaller text centred where the original-height text would sit.
Imports System.Drawing
Imports System.Windows.Forms

<Serializable()>
Public Class Grf_Text_AutoResize : Inherits Grf_Text

    Public Sub New()
        ' The defaults are an 8-point "system" font, empty text and id, full opacity and z-order
        ' 0.
        Me.new(New Point(0, 0), "", New Font("system", 8), 0, 255, "", "", Def_Backcolor, Def_ForeColor)
    End Sub

    Public Sub New(p_pos As Point, p_Text As String, p_Font As Font, p_ZORDER As Integer, iAlpha As Byte, p_SubstitutuionID As String, p_Id As String, p_BackColor As Color, p_ForeColor As Color)
        Me.new(p_pos, New Size(0, 0), p_Text, p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, True)
        ' This runs after the chained constructors, so it overrides whatever they set for
        ' m_is_SizeForced.
        m_is_SizeForced = False
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_Text As String, p_Font As Font, p_ZORDER As Integer, iAlpha As Byte, p_SubstitutuionID As String, p_Id As String, p_BackColor As Color, p_ForeColor As Color)
        Me.new(p_pos, p_size, p_Text, p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, True)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_Text As String, p_Font As Font, p_ZORDER As Integer, iAlpha As Byte, p_SubstitutuionID As String, p_Id As String,
                   p_BackColor As Color, p_ForeColor As Color, p_isInitialstate_Visible As Boolean)
        Me.new(p_pos, p_size, p_Text, p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, p_isInitialstate_Visible, StringAlignment.Near)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_Text As String, p_Font As Font, p_ZORDER As Integer, iAlpha As Byte, p_SubstitutuionID As String, p_Id As String,
                    p_BackColor As Color, p_ForeColor As Color, p_isInitialstate_Visible As Boolean, p_Alignement As StringAlignment, p_TextScrollDirection As TextScroll_Direction_Enum)
        ' When scrolling is chosen without amounts, it moves 10 pixels with 0 spacing.
        Me.new(p_pos, p_size, p_Text, p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, p_isInitialstate_Visible, p_Alignement, p_TextScrollDirection, 10, 0)

    End Sub


    Public Sub New(p_pos As Point, p_size As Size, p_Text As String, p_Font As Font, p_ZORDER As Integer, iAlpha As Byte, p_SubstitutuionID As String, p_Id As String,
                   p_BackColor As Color, p_ForeColor As Color, p_isInitialstate_Visible As Boolean, p_Alignement As StringAlignment)
        ' There is no scrolling, so the scroll amounts are 0.
        Me.new(p_pos, p_size, p_Text, p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, p_isInitialstate_Visible, p_Alignement, TextScroll_Direction_Enum.none, 0, 0)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_Text As String, p_Font As Font, p_ZORDER As Integer, iAlpha As Byte, p_SubstitutuionID As String, p_Id As String,
                   p_BackColor As Color, p_ForeColor As Color, p_isInitialstate_Visible As Boolean, p_TextScrollDirection As TextScroll_Direction_Enum, p_ScrollPixels As Integer, p_ScrollSpacingPixels As Integer)
        Me.new(p_pos, p_size, p_Text, p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, p_isInitialstate_Visible, StringAlignment.Near, p_TextScrollDirection, p_ScrollPixels, p_ScrollSpacingPixels)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_Text As String, p_Font As Font, p_ZORDER As Integer, iAlpha As Byte, p_SubstitutuionID As String, p_Id As String,
                   p_BackColor As Color, p_ForeColor As Color, p_isInitialstate_Visible As Boolean, p_Alignement As StringAlignment, p_TextScrollDirection As TextScroll_Direction_Enum, p_ScrollPixels As Integer, p_ScrollSpacingPixels As Integer)


        MyBase.new(p_pos, p_size, p_Text, p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, p_isInitialstate_Visible, p_Alignement, p_TextScrollDirection, p_ScrollPixels, p_ScrollSpacingPixels)

    End Sub

    Protected Overrides Function AdaptFontSize(sz As System.Drawing.Size, g As System.Drawing.Graphics) As Integer
        Dim str_size As Drawing.SizeF
        Dim round_offset As Integer
        Dim str_height As Integer
        Dim new_height As Integer

        ' Each call starts again from the original font size, so earlier shrinking does not build
        ' up and text that gets shorter can grow back.
        m_font.Size = m_font_original.Size


        str_size = g.MeasureString(m_Text, m_font.ToFont)
        str_height = CInt(str_size.Height)
        new_height = str_height

        ' The font shrinks one point at a time while the measured text is wider than sz.Width. The
        ' loop stops once the size is 2 or less, or if measuring fails.
        While sz.Width < str_size.Width
            If m_font.Size <= 2 Then
                Exit While
            End If
            Try
                m_font.Size = m_font.Size - 1
                str_size = g.MeasureString(m_Text, m_font.ToFont)
            Catch ex As Exception
                Exit While
            End Try
        End While
        new_height = CInt(str_size.Height)

        ' Half the height lost by shrinking, used to centre the text vertically. For example, 30
        ' px high at full size and 22 px after shrinking gives (30-22)\2 = 4. If the text already
        ' fits, the result is 0.
        round_offset = (str_height - new_height) \ 2


        Return round_offset

    End Function
End Class

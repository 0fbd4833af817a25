' Extends a text item with an optional bitmap drawn at its top-left, with the text shifted
' sideways to leave room for it. Both InitData and UpdData run the base step first, then load the
' text and the image from the substitution dictionary. The image key can carry the item's ordinal,
' so one template reads a different picture per row. The loaded image is initialised together with
' the text.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Imports commonObj

<Serializable()>
Public Class Grf_TextB : Inherits Grf_Text

    Public m_IMG_subst As String = ""
    Public m_IMG_Size As Size = New Size(1, 1)
    Public m_IMG As Grf_Bitmap = Nothing
    Public m_imgAlign As imgalignENUM

    Public Overrides Sub Redraw(g As System.Drawing.Graphics, ClipRectangle As System.Drawing.Rectangle)
        If m_IMG IsNot Nothing Then
            ' The image is drawn at its own size at the clip origin. The text goes on top
            ' afterwards, moved by m_Txt_offset_X.
            m_IMG.Draw(g, _
                       New Rectangle(ClipRectangle.X, ClipRectangle.Y, m_IMG.Size.Width, m_IMG.Size.Height))
            MyBase.Redraw(g, ClipRectangle)
        Else
            MyBase.Redraw(g, ClipRectangle)
        End If

    End Sub

    Public Enum imgalignENUM
        left = 0
        right = 1
        none = 2
    End Enum


    Public Sub New()
        MyBase.new()
    End Sub

    Public Sub New(p_pos As Point, p_Text As String, p_Font As Font, p_ZORDER As Integer, iAlpha As Byte, p_SubstitutuionID As String, _
                   p_Id As String, p_BackColor As Color, p_ForeColor As Color, p_Img_Subst As String, p_img_Size As Size)
        Me.New(p_pos, New Size(0, 0), p_Text, p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, _
                   p_Id, p_BackColor, p_ForeColor, True, p_Img_Subst, p_img_Size)
    End Sub

    Public Sub New(p_pos As Point, p_Text As String, p_Font As Font, p_ZORDER As Integer, iAlpha As Byte, p_SubstitutuionID As String, _
                   p_Id As String, p_BackColor As Color, p_ForeColor As Color, p_isInitialstate_Visible As Boolean, p_Img_Subst As String, p_img_Size As Size)
        Me.New(p_pos, New Size(0, 0), p_Text, p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, _
               p_Id, p_BackColor, p_ForeColor, p_isInitialstate_Visible, p_Img_Subst, p_img_Size)
    End Sub

    Public Sub New(p_pos As Point, p_size As Size, p_Text As String, p_Font As Font, p_ZORDER As Integer, iAlpha As Byte, p_SubstitutuionID As String, _
                   p_Id As String, p_BackColor As Color, p_ForeColor As Color, p_isInitialstate_Visible As Boolean, p_Img_Subst As String, p_img_Size As Size)
        Me.new(p_pos, p_size, p_Text, p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, _
                   p_Id, p_BackColor, p_ForeColor, p_isInitialstate_Visible, p_Img_Subst, p_img_Size, imgalignENUM.left)
    End Sub


    Public Sub New(p_pos As Point, p_size As Size, p_Text As String, p_Font As Font, p_ZORDER As Integer, iAlpha As Byte, p_SubstitutuionID As String, _
                   p_Id As String, p_BackColor As Color, p_ForeColor As Color, p_isInitialstate_Visible As Boolean, _
                   p_Img_Subst As String, p_img_Size As Size, p_imgalign As imgalignENUM)

        MyBase.New(p_pos, p_size, p_Text, p_Font, p_ZORDER, iAlpha, p_SubstitutuionID, p_Id, p_BackColor, p_ForeColor, p_isInitialstate_Visible)

        m_IMG_Size = p_img_Size
        m_IMG_subst = p_Img_Subst
        m_IMG = Nothing
        m_imgAlign = p_imgalign

    End Sub


    'data version


    Private Sub int_InitDataInitData(datadictionary As Dictionary(Of String, SubstDataElement))

        Dim tmp As SubstDataElement = New SubstDataElement()
        Dim subst_string As String


        ' Text is replaced only when a substitution id is set. A missing key then blanks the text
        ' instead of keeping the old value.
        If Not Substitution_Id.Trim = "" Then
            If datadictionary.TryGetValue(Substitution_Id, tmp) Then
                Text = tmp.Text
            Else
                Text = ""
            End If

        End If
        Dim idx As SubstDataElement = New SubstDataElement()
        'img
        subst_string = m_IMG_subst
        If subst_string <> "" Then
            If m_Subst_ordinalId <> 0 Then
                ' An ordinal is appended only to keys ending in ".". For example "ROWIMG." with
                ' ordinal 3 becomes "ROWIMG.3". Other keys are used as they stand.
                If m_IMG_subst.EndsWith(".") Then
                    subst_string = m_IMG_subst & CStr(m_Subst_ordinalId)
                End If
            End If

            If datadictionary.TryGetValue(subst_string, idx) Then
                ' An entry with empty text loads no image.
                If idx.Text <> "" Then
                    m_IMG = New Grf_Bitmap(idx.Text, m_IMG_Size, True)
                    If m_imgAlign = imgalignENUM.left Then
                        ' The gap is the image width plus a tenth of it. A 50 px image gives an
                        ' offset of 55, and right alignment gives -55. With none the offset is not
                        ' changed.
                        m_Txt_offset_X = m_IMG.Size.Width + m_IMG.Size.Width \ 10

                    End If
                    If m_imgAlign = imgalignENUM.right Then
                        m_Txt_offset_X = -m_IMG.Size.Width - m_IMG.Size.Width \ 10
                    End If
                End If
            End If
        End If
    End Sub


    Public Overrides Sub UpdData(datadictionary As Dictionary(Of String, SubstDataElement))
        MyBase.UpdData(datadictionary)

        int_InitDataInitData(datadictionary)


    End Sub

    Public Overrides Sub InitData(datadictionary As Dictionary(Of String, SubstDataElement))
        MyBase.InitData(datadictionary)

        int_InitDataInitData(datadictionary)

    End Sub

    Public Overrides Sub int_initialize()
        MyBase.int_initialize()

        ' The image is initialised after the base text, and only if one was loaded.
        If m_IMG IsNot Nothing Then m_IMG.initialize()

    End Sub


End Class

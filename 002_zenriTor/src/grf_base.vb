' Builds a tree of graphic objects. Each object keeps a position relative to its parent, a size
' clipped to that parent, and a dirty rectangle that is merged upward through the parent chain
' whenever part of it is invalidated. Grf_Bitmap adds a pixel buffer, built in one of three ways:
' as an empty filled area, from an image file cropped or stretched to a requested size, or from an
' existing bitmap. The buffer then goes to fastbmp for alpha and key color handling. Grf_BMP_Item
' wraps a Grf_Bitmap inside a Grf_Obj, swaps its image from substitution data and passes that data
' on to its child items. Objects are saved to .xml files through g_Serializer, but the bitmaps are
' excluded, so initialize must run after loading to rebuild them from the saved path, stretch flag
' and alpha.
Imports commonObj
Imports System.Xml.Serialization

''' <summary>
''' The XmlInclude list names the derived types, so XmlSerializer can write and read them where a
''' member is declared as Grf_Base.
''' </summary>
<XmlInclude(GetType(Grf_Text)), XmlInclude(GetType(Grf_TextB)), XmlInclude(GetType(Grf_BMP_Item)), XmlInclude(GetType(Grf_Item)),
XmlInclude(GetType(Grf_Obj)), XmlInclude(GetType(Grf_Layer)), XmlInclude(GetType(Grf_GridRows)), XmlInclude(GetType(Grf_GridRowsEX)),
XmlInclude(GetType(Grf_GridRows_Base)), XmlInclude(GetType(Grf_Text_AutoResize)), XmlInclude(GetType(Grf_Text_MultiLine))>
<Serializable()> _
Public Class Grf_Base
    ''' <summary>
    ''' Alpha levels use the Byte range, from 0 (fully transparent) to 255 (opaque).
    ''' </summary>
    Public Const k_zorder_Lowest As Integer = 0
    Public Const k_Alphalevel_Trasparent As Integer = 0
    Public Const k_Alphalevel_SemiTrasparent As Integer = 230
    Public Const k_Alphalevel_Solid As Integer = 255
    ''' <summary>
    ''' Relative image names are resolved against this shared folder, which defaults to the current
    ''' directory.
    ''' </summary>
    Public Shared BASE_IMAGE_PATH As String = ".\"
    Public Shared Def_keycolor As Color = Color.FromArgb(0, 0, 255, 0)
    ''' <summary>
    ''' The key color is Shared, so Set_KeyColor changes it for every instance at once. Each
    ''' constructor and each int_initialize call resets it to Def_keycolor.
    ''' </summary>
    Private Shared m_keyColor As Color
    ''' <summary>
    ''' The fill color starts equal to the key color.
    ''' </summary>
    Public Shared Def_Fillcolor As Color = Def_keycolor
    Public Shared Def_Backcolor As Color = Color.Transparent
    Public Shared Def_ForeColor As Color = Color.Black

    Overridable Sub InitData(datadictionary As Dictionary(Of String, SubstDataElement))
    End Sub
    Overridable Sub UpdData(datadictionary As Dictionary(Of String, SubstDataElement))
    End Sub

    Public m_RelativePosition As Point
    Public ReadOnly Property id As String
        Get
            Return m_Id
        End Get
    End Property
    ''' <summary>
    ''' Only the stored position changes here: the size is not re-clipped and nothing is
    ''' invalidated. Callers needing either must set Size or call Invalidate_me afterwards.
    ''' </summary>
    Public Function SetRelativePosition(p As Point) As Boolean
        m_RelativePosition = p
        Return True
    End Function
    ReadOnly Property Keycolor As Color
        Get
            Return m_keyColor
        End Get
    End Property
    Public Sub Set_KeyColor(c As Color)
        m_keyColor = c
    End Sub
    ReadOnly Property RelativePosition As Point
        Get
            Return m_RelativePosition
        End Get
    End Property

    ''' <summary>
    ''' The rectangle is in the parent's coordinates, because the position is relative to the
    ''' parent.
    ''' </summary>
    Public ReadOnly Property Rect As Rectangle
        Get
            Dim r As New Rectangle(m_RelativePosition, m_size)
            Return r
        End Get
    End Property

    Public m_size As Size
    ''' <summary>
    ''' The setter clips the size so the object stays inside its parent. Example: with parent width
    ''' 100 and X = 30, a requested width of 90 becomes 70. Height is clipped the same way. The
    ''' dirty rectangle is reset to the new bounds, but the invalidated flag is left as it is.
    ''' </summary>
    Public Property Size As Size
        Get
            Return m_size
        End Get
        Set(v As Size)
            If Not parent Is Nothing Then
                If m_Parent.width < m_RelativePosition.X + v.Width Then
                    v.Width = m_Parent.width - m_RelativePosition.X
                End If
                If m_Parent.height < m_RelativePosition.Y + v.Height Then
                    v.Height = m_Parent.height - m_RelativePosition.Y
                End If
            End If
            m_size = v
            m_invalidated_Rect = New Rectangle(m_RelativePosition, m_size)
        End Set
    End Property
    ReadOnly Property width As Integer
        Get
            Return m_size.Width
        End Get
    End Property
    ReadOnly Property height As Integer
        Get
            Return m_size.Height
        End Get
    End Property
    Protected ReadOnly Property parent As Grf_Base
        Get
            Return m_Parent
        End Get
    End Property
    ''' <summary>
    ''' Assigning Size to itself re-runs the clipping against the new parent.
    ''' </summary>
    Public Sub Set_Parent(grfobj As Grf_Base)
        m_Parent = grfobj
        Size = Size
    End Sub
    Public Sub New()
        Me.New(New Size(0, 0))
    End Sub
    Public Sub New(p_Size As Size)
        Me.New(New Point(0, 0), p_Size)
    End Sub
    Public Sub New(p_RelativePosition As Point, p_Size As Size)
        Me.New(p_RelativePosition, p_Size, Nothing, "")

    End Sub
    ''' <summary>
    ''' Field initializers run before this body, so m_Id is "" here until it is set. The parent is
    ''' stored before Size is assigned, so the initial size is clipped to it. A new object starts
    ''' fully invalidated.
    ''' </summary>
    Public Sub New(p_RelativePosition As Point, p_Size As Size, p_Parent As Grf_Base, p_id As String)
        ' An empty id gets a generated one, such as "#1", "#2" and so on.
        If p_id = "" Then
            m_Id = getId()
        Else
            m_Id = p_id
        End If
        m_RelativePosition = p_RelativePosition
        m_keyColor = Def_keycolor
        m_Parent = p_Parent
        Size = p_Size
        m_IsInvalidated = True
        m_invalidated_Rect = Rect
    End Sub
    Protected m_IsInvalidated As Boolean = False
    Protected m_invalidated_Rect As New Rectangle(0, 0, 0, 0)
    Public m_Id As String = ""
    Public IsInitializing As Boolean
    Private m_Parent As Grf_Base

    ''' <summary>
    ''' A still-pending dirty area grows to the union of the old and new rectangles. After
    ''' Validate_me, the next call starts over from p_rect. The accumulated rectangle, not just
    ''' p_rect, is then sent up through each ancestor in turn.
    ''' </summary>
    Public Sub invalidate_rect(p_rect As Rectangle)
        If m_IsInvalidated Then
            m_invalidated_Rect = Rectangle.Union(m_invalidated_Rect, p_rect)
        Else
            m_invalidated_Rect = p_rect
            m_IsInvalidated = True
        End If
        invalidate_Parent(m_invalidated_Rect)
    End Sub
    Public Sub Invalidate_me()
        invalidate_rect(Rect)
    End Sub
    ''' <summary>
    ''' Clearing the flag makes the next invalidate_rect replace the dirty rectangle instead of
    ''' merging into it.
    ''' </summary>
    Protected Sub Validate_me()
        m_IsInvalidated = False
    End Sub
    Public Sub invalidate_Parent(p_rect As Rectangle)
        If Not m_Parent Is Nothing Then
            m_Parent.invalidate_rect(p_rect)
        End If

    End Sub

    ''' <summary>
    ''' The Static counter is shared by all calls and is never reset, so generated ids are unique
    ''' within a run.
    ''' </summary>
    Public Shared Function getId() As String
        Static snid As Long = 0
        snid += 1
        Return "#" & snid
    End Function

    ''' <summary>
    ''' The argument is cloned, not the instance this is called on.
    ''' </summary>
    Public Function Clone(objToDeSerialize As Grf_Base) As Grf_Base
        Return g_Serializer.Deep_Clone(objToDeSerialize)
    End Function
    ''' <summary>
    ''' A missing ".xml" extension is added. Any exception during loading is swallowed and gives
    ''' Nothing, so callers must check the result.
    ''' </summary>
    Public Shared Function Deserialize(filepath As String, objToDeSerialize As Object) As Grf_Base
        Dim rv As Grf_Base = Nothing
        Try
            If Not filepath.EndsWith(".xml") Then filepath &= ".xml"
            rv = g_Serializer.DeSerialize(filepath, objToDeSerialize)
        Catch ex As Exception
            rv = Nothing
        End Try
        Return rv
    End Function
    ''' <summary>
    ''' The default file sits one folder up and is named after the id, for example "..\#3.xml".
    ''' </summary>
    Public Overridable Sub SerializeMe()
        SerializeMe("..\" & id)
    End Sub
    Public Function Deserialize() As Grf_Base
        Return Deserialize("..\" & id, Me)
    End Function
    Overridable Sub SerializeMe(filepath As String)
        If Not filepath.EndsWith(".xml") Then filepath &= ".xml"
        g_Serializer.Serialize(filepath, Me)
    End Sub
    ''' <summary>
    ''' The public entry points call the overridable int_ hooks, so derived classes change behavior
    ''' by overriding the hooks.
    ''' </summary>
    Public Overridable Sub Refresh()
        int_Refresh()
    End Sub
    Public Overridable Sub int_Refresh()

    End Sub
    Public Overridable Sub initialize()
        int_initialize()
    End Sub

    ''' <summary>
    ''' Resets the key color to the default and marks the whole bounds dirty again.
    ''' </summary>
    Public Overridable Sub int_initialize()
        m_keyColor = Def_keycolor
        m_IsInvalidated = True
        m_invalidated_Rect = Rect
    End Sub
    Public Sub int_initialize_Child()
        int_initialize_Child(True)
    End Sub
    Public Overridable Sub int_initialize_Child(isRecursive As Boolean)

    End Sub
    ''' <summary>
    ''' Nothing is accepted and ignored, so callers need not check the control first.
    ''' </summary>
    Public Shared Sub showCtl(ctl As Grf_Obj)
        If ctl IsNot Nothing Then
            ctl.setVisibleState(True)
        End If
    End Sub
    Public Shared Sub hidectl(ctl As Grf_Obj)
        If ctl IsNot Nothing Then
            ctl.setVisibleState(False)
        End If
    End Sub

End Class
<Serializable> Public Class Grf_Bitmap
    Inherits Grf_Base
    ''' <summary>
    ''' The pixel buffer is excluded from both binary and XML serialization. After loading,
    ''' int_initialize rebuilds it from m_img_src, m_IsStretchable and m_Alpha.
    ''' </summary>
    <NonSerialized> Protected m_B As Bitmap
    <Xml.Serialization.XmlIgnore> Public Property Bitmap As Bitmap
        Get
            Return m_B
        End Get
        Set(value As Bitmap)
            m_B = value
        End Set
    End Property

    Public m_img_src As String
    Public m_IsStretchable As Boolean
    Private m_EmptyFillColor As Color = Def_Backcolor

    ''' <summary>
    ''' This parameterless constructor leaves no image. It is what a serializer can use before the
    ''' fields are filled in.
    ''' </summary>
    Sub New()
        m_img_src = ""
        m_IsStretchable = False
        m_B = Nothing
    End Sub

    Sub New(p_Size As Size)
        Me.New(p_Size, Def_Fillcolor)
    End Sub
    Sub New(p_Size As Size, p_BackColor As Color)
        Me.New(p_Size, p_BackColor, k_Alphalevel_Solid)
    End Sub
    ''' <summary>
    ''' With an empty source, initImage fills a bitmap of the given size with p_BackColor and
    ''' assigns it to m_B through the ByRef argument.
    ''' </summary>
    Sub New(p_Size As Size, p_BackColor As Color, p_Alpha As Byte)
        MyBase.New(New Point(0, 0), p_Size)
        m_img_src = ""
        m_IsStretchable = False
        m_Alpha = p_Alpha
        m_EmptyFillColor = p_BackColor
        initImage("", False, m_B, p_Alpha, Keycolor)
    End Sub


    Sub New(p_ImgSrc As String, p_Size As Size, p_isStretchable As Boolean)
        Me.New(p_ImgSrc, p_Size, p_isStretchable, k_Alphalevel_Solid)
    End Sub

    Sub New(p_ImgSrc As String, p_Size As Size, p_isStretchable As Boolean, p_Alpha As Byte)
        MyBase.New(New Point(0, 0), p_Size)
        ' A name without a backslash (and not a full path) is taken as relative to BASE_IMAGE_PATH.
        ' The shared path gets a trailing backslash here, and the change is permanent.
        If p_ImgSrc.Contains("\") = False AndAlso Not IO.Path.IsPathRooted(p_ImgSrc) Then
            If Not BASE_IMAGE_PATH.EndsWith("\") Then
                BASE_IMAGE_PATH = BASE_IMAGE_PATH & "\"
            End If
            m_img_src = BASE_IMAGE_PATH & p_ImgSrc
        Else
            m_img_src = p_ImgSrc
        End If
        m_IsStretchable = p_isStretchable
        m_Alpha = p_Alpha
        initImage(m_img_src, p_isStretchable, m_B, p_Alpha, Keycolor)
    End Sub
    ''' <summary>
    ''' The given bitmap is scaled to p_Size into a new 32-bit ARGB bitmap, so the caller's bitmap
    ''' is not kept.
    ''' </summary>
    Sub New(p_bmp As Bitmap, p_Size As Size, p_isStretchable As Boolean, p_Alpha As Byte)
        MyBase.New(New Point(0, 0), p_Size)
        m_IsStretchable = p_isStretchable
        m_Alpha = p_Alpha
        Dim p_b As New Bitmap(p_Size.Width, p_Size.Height, Imaging.PixelFormat.Format32bppArgb)
        Me.Size = p_Size
        m_isSizeSpecified = True
        Dim g As Graphics = Graphics.FromImage(p_b)
        g.DrawImage(p_bmp, New Rectangle(0, 0, p_Size.Width, p_Size.Height), New Rectangle(0, 0, p_bmp.Width, p_bmp.Height), GraphicsUnit.Pixel)
        g.Dispose()
        m_B = p_b

    End Sub

    Public m_isSizeSpecified As Boolean = False
    ''' <summary>
    ''' p_b is ByRef, and callers pass m_B, so the built bitmap replaces the object's buffer.
    ''' </summary>
    Protected Sub initImage(p_ImgSrc As String, p_isStretched As Boolean, ByRef p_b As Bitmap, p_AlphaLevel As Byte, p_KeyColor As Color)
        If p_ImgSrc.Trim = "" Then
            ' A zero width leaves no bitmap at all, while a nonzero width gives a filled bitmap of
            ' the current size.
            If Me.Size.Width <> 0 Then
                'Draw An empty Bmp (Size only)
                m_isSizeSpecified = False
                p_b = New Bitmap(Me.Size.Width, Me.Size.Height, Imaging.PixelFormat.Format32bppArgb)
                Dim g As Graphics = Graphics.FromImage(p_b)
                Using br As New SolidBrush(m_EmptyFillColor)
                    ' The fill uses Rect, which starts at (0,0) for objects built by these
                    ' constructors and so covers the whole bitmap.
                    g.FillRectangle(br, Rect)
                End Using
                g.Dispose()
            Else
                'Do nothing: the CLS clear the destination area
                m_B = Nothing
                m_isSizeSpecified = True
            End If
        Else
            'Try To load the Image in the bmp
            loadImageToBmp(p_ImgSrc, RelativePosition, Size, p_isStretched, p_b)


        End If
        ' A Byte is never negative, so the alpha and key color are applied whenever a bitmap
        ' exists.
        If p_AlphaLevel >= 0 Then
            SetBMPAlpha(p_b, p_AlphaLevel, p_KeyColor)
        End If
    End Sub
    ''' <summary>
    ''' A zero width or height is replaced by the image's own dimension. Without stretching, the
    ''' top-left part is copied 1:1. Example: a 200x100 image with a requested size of 150x0 becomes
    ''' 150x100. With stretching, the whole image is scaled to the requested size, for example
    ''' 200x100 into 50x50.
    ''' </summary>
    Protected Function loadImageToBmp(p_imgSrc As String, p_imgPos As Point, p_imgSize As Size, p_IsStretched As Boolean, ByRef p_b As Bitmap) As Size
        Dim ImgOriginalSize As New Size(0, 0)
        Dim Img_orig As Bitmap = Nothing
        Try
            ' GDI+ opens the file itself, so the path is given with this system's separator.
            Img_orig = Image.FromFile(p_imgSrc.Replace("\"c, IO.Path.DirectorySeparatorChar), True)
            If Not Img_orig Is Nothing Then
                ImgOriginalSize = Img_orig.Size
                If p_imgSize.Width = 0 Then
                    'The size has not been specified and the image size is not specified
                    p_imgSize = ImgOriginalSize
                    m_isSizeSpecified = False
                Else
                    m_isSizeSpecified = True
                End If
                If p_imgSize.Height = 0 Then
                    p_imgSize.Height = ImgOriginalSize.Height
                End If
            End If

            ' Cropping uses the smaller of the requested and original size on each axis, so the
            ' result is never larger than the image.
            If Not p_IsStretched Then
                If p_imgSize.Width < ImgOriginalSize.Width Then ImgOriginalSize.Width = p_imgSize.Width
                If p_imgSize.Height < ImgOriginalSize.Height Then ImgOriginalSize.Height = p_imgSize.Height
                p_b = New Bitmap(ImgOriginalSize.Width, ImgOriginalSize.Height, Imaging.PixelFormat.Format32bppArgb)
                Dim g As Graphics = Graphics.FromImage(p_b)
                g.DrawImage(Img_orig, New Rectangle(0, 0, ImgOriginalSize.Width, ImgOriginalSize.Height), New Rectangle(0, 0, ImgOriginalSize.Width, ImgOriginalSize.Height), GraphicsUnit.Pixel)
                g.Dispose()

                Me.Size = ImgOriginalSize
            Else
                p_b = New Bitmap(p_imgSize.Width, p_imgSize.Height, Imaging.PixelFormat.Format32bppArgb)
                Dim g As Graphics = Graphics.FromImage(p_b)
                g.DrawImage(Img_orig, New Rectangle(0, 0, p_imgSize.Width, p_imgSize.Height), New Rectangle(0, 0, ImgOriginalSize.Width, ImgOriginalSize.Height), GraphicsUnit.Pixel)
                g.Dispose()
                Me.Size = p_imgSize
            End If
        Catch ex As Exception
        Finally
            ' The loaded image is released once it has been copied, which frees its hold on the
            ' file.
            If Img_orig IsNot Nothing Then Img_orig.Dispose()
        End Try
        ' This returns the requested size with zeros filled in, not the cropped bitmap size.
        ' Size itself is set to the bitmap size above.
        Return p_imgSize
    End Function

    Public m_Alpha As Byte = 255
    ''' <summary>
    ''' The new level goes to the current pixels only; m_Alpha is not updated.
    ''' </summary>
    Public Sub setAlpha(p_alphaLevel As Byte)
        SetBMPAlpha(m_B, p_alphaLevel, Keycolor)
    End Sub
    ''' <summary>
    ''' The base runs first so the key color is reset before initImage uses it to reapply the alpha.
    ''' </summary>
    Public Overrides Sub int_initialize()
        MyBase.int_initialize()
        initImage(m_img_src, m_IsStretchable, m_B, m_Alpha, Keycolor)
    End Sub
    Public Overridable Sub SetBMPAlpha(p_b As Bitmap, p_Alpha As Byte, p_KeyColor As Color)
        If Not p_b Is Nothing Then
            fastbmp.SetAlpha(p_b, p_Alpha, True, p_KeyColor)
        End If
    End Sub
    ''' <summary>
    ''' Copies Src_Rect of the bitmap into dst_rect, scaling it if the two sizes differ.
    ''' </summary>
    Overridable Sub Draw(p_g As Graphics, dst_rect As Rectangle, Src_Rect As Rectangle)
        If Not m_B Is Nothing Then
            Dim stw As New Stopwatch
            stw.Start()
            p_g.DrawImage(m_B, dst_rect, Src_Rect, GraphicsUnit.Pixel)
            stw.Stop()

        End If
    End Sub
    ''' <summary>
    ''' The source starts at (0,0) with the destination's size, so there is no scaling. Example: a
    ''' 40x30 dst_rect shows bitmap pixels 0 to 39 across and 0 to 29 down.
    ''' </summary>
    Overridable Sub Draw(p_g As Graphics, dst_rect As Rectangle)
        If Not m_B Is Nothing Then
            p_g.DrawImage(m_B, dst_rect, 0, 0, dst_rect.Width, dst_rect.Height, GraphicsUnit.Pixel)
        End If
    End Sub
    ''' <summary>
    ''' Alpha is applied to p_b, while Draw always paints m_B, so the change shows only when p_b is
    ''' m_B.
    ''' </summary>
    Overridable Sub SetBmpAlphaAndDraw(p_b As Bitmap, p_Alpha As Byte, p_keycolor As Color, p_g As Graphics, p_Dst_Rect As Rectangle)
        SetBMPAlpha(p_b, p_Alpha, p_keycolor)
        Draw(p_g, p_Dst_Rect)
    End Sub

End Class

<Serializable> Public Class Grf_BMP_Item
    Inherits Grf_Obj
    ''' <summary>
    ''' The wrapped bitmap owns the pixels; this item adds layering, effects and substitution from
    ''' Grf_Obj.
    ''' </summary>
    Public m_B As Grf_Bitmap
    Public m_ImgSrc As String 'Simply the file name (no path)
    Public m_isStretchable As Boolean = True
    ''' <summary>
    ''' A new value takes effect only when it differs and a bitmap already exists. The image is then
    ''' loaded at the item's current size, so a nonzero size crops or stretches it. The item's size
    ''' then follows the bitmap.
    ''' </summary>
    Public Property ImgSrc As String
        Get
            Return m_ImgSrc
        End Get
        Set(value As String)
            If value <> m_ImgSrc Then
                If Not m_B Is Nothing Then
                    m_B = New Grf_Bitmap(value, Size, m_isStretchable, AlphaLevel)
                    If Not m_B Is Nothing Then
                        Size = m_B.Size
                        m_ImgSrc = value
                    End If
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The image is rebuilt from the stored name at the current size. With no name, the existing
    ''' bitmap is left as it is.
    ''' </summary>
    Public Overrides Sub int_Refresh()
        If m_ImgSrc <> "" Then
            m_B = New Grf_Bitmap(ImgSrc, Rect.Size, m_isStretchable, AlphaLevel)
            Me.Size = m_B.Size
        End If

    End Sub
    ''' <summary>
    ''' A non-blank image path found under this item's substitution id replaces the image. Then each
    ''' child item gets the same dictionary, so the whole subtree is filled from one call.
    ''' </summary>
    Public Overrides Sub InitData(datadictionary As Dictionary(Of String, SubstDataElement))
        MyBase.InitData(datadictionary)
        If Substitution_Id.Trim <> "" Then
            Dim current As New SubstDataElement
            If datadictionary.TryGetValue(Substitution_Id, current) Then
                If current.ImageSrc_Path.Trim <> "" Then
                    ImgSrc = current.ImageSrc_Path
                End If
            End If
        End If
        If m_Grf_Items.Count > 0 Then
            For Each ctl As Grf_Obj_Item In m_Grf_Items
                ctl.item.InitData(datadictionary)
            Next
        End If

    End Sub
    ''' <summary>
    ''' This follows the same steps as InitData, but calls UpdData on the base and the children.
    ''' </summary>
    Public Overrides Sub UpdData(datadictionary As Dictionary(Of String, SubstDataElement))
        MyBase.UpdData(datadictionary)
        If Substitution_Id.Trim <> "" Then
            Dim current As New SubstDataElement
            If datadictionary.TryGetValue(Substitution_Id, current) Then
                If current.ImageSrc_Path.Trim <> "" Then
                    ImgSrc = current.ImageSrc_Path
                End If
            End If
        End If
        If m_Grf_Items.Count > 0 Then
            For Each ctl As Grf_Obj_Item In m_Grf_Items
                ctl.item.UpdData(datadictionary)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Leaves m_B as Nothing; the ImgSrc setter and Redraw depend on it being set later, for
    ''' example by the serializer.
    ''' </summary>
    Sub New()

    End Sub

    Sub New(p_pos As Point, p_size As Size, p_Zorder As Integer, p_Alpha As Byte, p_backcolor As Color, p_id As String, p_FX As FX_Base, p_FX_Hide As FX_Base, p_AutoHideMilliseconds As ULong)
        Me.New(p_pos, p_size, p_Zorder, p_Alpha, p_backcolor, p_id, p_FX, p_FX_Hide, p_AutoHideMilliseconds, True, "")
    End Sub
    ''' <summary>
    ''' An item built this way has no image file, just an area filled with p_backcolor at the given
    ''' alpha.
    ''' </summary>
    Sub New(p_pos As Point, p_size As Size, p_Zorder As Integer, p_Alpha As Byte, p_backcolor As Color, p_id As String, p_FX As FX_Base, p_FX_Hide As FX_Base, p_AutoHideMilliseconds As ULong, p_isDefaultVisible As Boolean, p_SubstId As String)
        MyBase.New(p_pos, p_size, p_Zorder, p_backcolor, p_Alpha, p_id, p_FX, p_FX_Hide, p_AutoHideMilliseconds, p_isDefaultVisible, p_SubstId)
        Me.m_B = New Grf_Bitmap(p_size, p_backcolor, p_Alpha)
        Size = m_B.Size
    End Sub
    Sub New(p_pos As Point, p_Zorder As Integer, p_Alpha As Byte, p_imgSrc As String, p_id As String)
        ' A zero size makes the bitmap take the image's own size, without stretching.
        Me.New(p_pos, New Size(0, 0), p_Zorder, p_Alpha, p_imgSrc, False, p_id, Nothing, Nothing, 0)
    End Sub
    Sub New(p_pos As Point, p_Zorder As Integer, p_Alpha As Byte, p_imgSrc As String, p_id As String, p_FX As FX_Base, p_FX_Hide As FX_Base, p_AutoHideMilliseconds As ULong)
        Me.New(p_pos, New Size(0, 0), p_Zorder, p_Alpha, p_imgSrc, False, p_id, p_FX, p_FX_Hide, p_AutoHideMilliseconds)
    End Sub

    Sub New(p_pos As Point, p_Size As Size, p_Zorder As Integer, p_Alpha As Byte, p_imgSrc As String, p_isStretchable As Boolean, p_id As String)
        Me.New(p_pos, p_Size, p_Zorder, p_Alpha, p_imgSrc, p_isStretchable, p_id, Nothing, Nothing, 0)
    End Sub
    Sub New(p_pos As Point, p_Size As Size, p_Zorder As Integer, p_Alpha As Byte, p_imgSrc As String, p_isStretchable As Boolean, p_id As String, p_fx As FX_Base, p_FX_Hide As FX_Base, p_AutoHideMilliseconds As ULong)
        Me.New(p_pos, p_Size, p_Zorder, p_Alpha, p_imgSrc, p_isStretchable, p_id, p_fx, p_FX_Hide, p_AutoHideMilliseconds, True)
    End Sub
    Sub New(p_pos As Point, p_Size As Size, p_Zorder As Integer, p_Alpha As Byte, p_imgSrc As String, p_isStretchable As Boolean, p_id As String, p_fx As FX_Base, p_FX_Hide As FX_Base, p_AutoHideMilliseconds As ULong, p_isDefaultVisible As Boolean)
        Me.New(p_pos, p_Size, p_Zorder, p_Alpha, p_imgSrc, p_isStretchable, p_id, p_fx, p_FX_Hide, p_AutoHideMilliseconds, p_isDefaultVisible, "")
    End Sub

    ''' <summary>
    ''' The name is stored as given, without BASE_IMAGE_PATH, and int_initialize adds the folder
    ''' again when it rebuilds. The item's size is taken from the bitmap, which may be cropped below
    ''' p_Size.
    ''' </summary>
    Sub New(p_pos As Point, p_Size As Size, p_Zorder As Integer, p_Alpha As Byte, p_imgSrc As String, p_isStretchable As Boolean, p_id As String, p_fx As FX_Base, p_FX_Hide As FX_Base, p_AutoHideMilliseconds As ULong, p_isDefaultVisible As Boolean, pSubst_Id As String)
        MyBase.New(p_pos, p_Size, p_Zorder, Def_Backcolor, p_Alpha, p_id, p_fx, p_FX_Hide, p_AutoHideMilliseconds, p_isDefaultVisible, pSubst_Id)
        m_isStretchable = p_isStretchable
        m_B = New Grf_Bitmap(p_imgSrc, p_Size, p_isStretchable, p_Alpha)
        Me.Size = m_B.Size
        m_ImgSrc = p_imgSrc
    End Sub
    Sub New(p_pos As Point, p_Size As Size, p_Zorder As Integer, p_Alpha As Byte, p_bmp As Bitmap, p_isStretchable As Boolean, p_id As String, p_fx As FX_Base, p_FX_Hide As FX_Base, p_AutoHideMilliseconds As ULong, p_isDefaultVisible As Boolean, pSubst_Id As String)
        MyBase.New(p_pos, p_Size, p_Zorder, Def_Backcolor, p_Alpha, p_id, p_fx, p_FX_Hide, p_AutoHideMilliseconds, p_isDefaultVisible, pSubst_Id)
        m_isStretchable = p_isStretchable
        m_B = New Grf_Bitmap(p_bmp, p_Size, p_isStretchable, p_Alpha)
        Me.Size = m_B.Size
        ' An empty name means int_Refresh leaves this bitmap alone.
        m_ImgSrc = ""
    End Sub
    ''' <summary>
    ''' The wrapped bitmap draws without scaling, taking the top-left area that matches Dst_Rect.
    ''' </summary>
    Public Overrides Sub Redraw(g As Graphics, Dst_Rect As Rectangle)
        m_B.Draw(g, Dst_Rect)
    End Sub
    Protected Overrides Sub intSetAlpha(p_Alphavalue As Byte)
        If Not m_B Is Nothing Then
            m_B.setAlpha(p_Alphavalue)
        End If
    End Sub

    Public Overrides Sub int_initialize()
        MyBase.int_initialize()
        ' BASE_IMAGE_PATH is prefixed here, as in the Grf_Bitmap constructor, only to names
        ' without a backslash that are not full paths. The path must be set before initialize
        ' reloads the image.
        If InStr(m_ImgSrc, "\") > 0 OrElse IO.Path.IsPathRooted(m_ImgSrc) Then
            m_B.m_img_src = m_ImgSrc
        Else
            m_B.m_img_src = BASE_IMAGE_PATH & m_ImgSrc
        End If
        ' Grf_Bitmap does not override initialize, so this runs its int_initialize. That resets
        ' the shared key color and reloads the pixels with the stored stretch flag and alpha.
        m_B.initialize()
    End Sub

End Class

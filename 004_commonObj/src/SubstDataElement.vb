' Holds one substitution value for a graphic (text, an image path, a bitmap or a background
' color), tagged with DataElementType so the consumer knows which field to read. The text and path
' properties all share one string. Every constructor sets the color to Def_keycolor unless a color
' is given.
Imports System.Drawing

Public Class SubstDataElement

    ''' <summary>
    ''' Immagine, Graphic, Layer_Image and Percorso_file_immagine share imagePath's value, so the
    ''' constructor accepts each of them as an image path.
    ''' </summary>
    Enum DataElementTypeEnum
        text
        BackColor
        image
        imagePath
        Array
        ' Names used by 001_SigmaG5
        Immagine = imagePath
        Graphic = imagePath
        Layer_Image = imagePath
        Percorso_file_immagine = imagePath ' 006_SigmaG7 (its immagine is Immagine above)
    End Enum

    Private m_DataElementType As DataElementTypeEnum
    ''' <summary>
    ''' Backs ImageSrc_Path, VideoSrc_Path and Text alike, so setting any one of them changes the
    ''' other two.
    ''' </summary>
    Private m_s As String = ""
    Private m_bmp As Bitmap = Nothing
    Private m_backcolor As Color

    ''' <summary>
    ''' Shared and writable, so changing it alters the color of every element built afterwards, but
    ''' not of existing ones.
    ''' </summary>
    Public Shared Def_keycolor As Color = System.Drawing.Color.Lime
    ReadOnly Property DataElementType As DataElementTypeEnum
        Get
            Return m_DataElementType
        End Get
    End Property
    Property ImageSrc_Path As String
        Get
            Return m_s
        End Get
        Set(value As String)
            m_s = value
        End Set
    End Property
    Property VideoSrc_Path As String
        Get
            Return m_s
        End Get
        Set(value As String)
            m_s = value
        End Set
    End Property
    Property Text As String
        Get
            Return m_s
        End Get
        Set(value As String)
            m_s = value
        End Set
    End Property

    Property Bmp As Bitmap
        Get
            Return m_bmp
        End Get
        Set(value As Bitmap)
            m_bmp = value
        End Set
    End Property
    Public Property backColor As Color
        Get

            Return m_backcolor
        End Get
        Set(value As Color)
            m_backcolor = value
        End Set
    End Property
    Public Sub New()
        m_bmp = Nothing
        m_DataElementType = DataElementTypeEnum.text

        m_backcolor = Def_keycolor
        m_bmp = Nothing

        m_s = ""

    End Sub
    Public Sub New(p_DataElementType As DataElementTypeEnum, ByVal src As String)
        m_bmp = Nothing
        m_backcolor = Def_keycolor
        m_bmp = Nothing
        ' Only text and image-path types are kept here; image, BackColor or Array fall back to
        ' text with an empty string, and src is discarded.
        If p_DataElementType = DataElementTypeEnum.imagePath Or p_DataElementType = DataElementTypeEnum.text Then
            m_DataElementType = p_DataElementType
            m_s = src
        Else
            m_DataElementType = DataElementTypeEnum.text
            m_s = ""
        End If

    End Sub
    Public Sub New(ByVal src As String)
        Me.New(DataElementTypeEnum.text, src)
    End Sub
    Public Sub New(p_bmp As Bitmap)
        m_DataElementType = DataElementTypeEnum.image
        m_backcolor = Def_keycolor
        m_bmp = p_bmp
        m_s = ""

    End Sub
    Public Sub New(p_Color As System.Drawing.Color)
        m_DataElementType = DataElementTypeEnum.BackColor
        m_backcolor = p_Color
        m_bmp = Nothing
        m_s = ""

    End Sub

End Class

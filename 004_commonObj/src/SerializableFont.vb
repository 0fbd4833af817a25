' Stores a Font as four plain values (family name, unit, size and style) so the description can be
' serialized, and rebuilds a Font from them with ToFont. FromFont and the public constructor
' capture those values; other font details are not kept.
Imports System.Drawing

<Serializable> Public Class SerializableFont


    Private m_FontFamily As String
    Private m_GraphicsUnit As GraphicsUnit
    Private m_Size As Single
    Private m_Style As FontStyle

    Public Property FontFamily As String
        Get
            Return m_FontFamily
        End Get
        Set(value As String)
            m_FontFamily = value
        End Set
    End Property

    Public Property GraphicsUnit As GraphicsUnit
        Get
            Return m_GraphicsUnit
        End Get
        Set(value As GraphicsUnit)
            m_GraphicsUnit = value
        End Set
    End Property

    Public Property Size As Single
        Get
            Return m_Size
        End Get
        Set(value As Single)
            m_Size = value
        End Set
    End Property

    Public Property Style As FontStyle
        Get
            Return m_Style
        End Get
        Set(value As FontStyle)
            m_Style = value
        End Set
    End Property

    Public Shared Function FromFont(f As Font) As SerializableFont
        Return New SerializableFont(f)
    End Function

    ''' <summary>
    ''' Keeps callers from creating an instance without a source font.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Sub New(f As Font)

        FontFamily = f.FontFamily.Name
        GraphicsUnit = f.Unit
        Size = f.Size
        Style = f.Style

    End Sub

    ''' <summary>
    ''' Returns a new Font on each call; the caller owns it and should dispose it.
    ''' </summary>
    Public Function ToFont() As Font
        Return New Font(FontFamily, Size, Style, GraphicsUnit)
    End Function
End Class

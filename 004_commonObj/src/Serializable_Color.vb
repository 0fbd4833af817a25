' Stores a Color as its packed ARGB integer for serialization; ToColor rebuilds it.
Imports System.Drawing


<Serializable> Public Class Serializable_Color

    Public m_SerializableColor As Integer
    Public Shared Function FromColor(c As Color) As Serializable_Color
        Return New Serializable_Color(c)
    End Function
    Private Sub New()
    End Sub
    Public Sub New(c As Color)
        m_SerializableColor = c.ToArgb()
    End Sub
    Public Sub New(i As Integer)
        m_SerializableColor = i
    End Sub
    ''' <summary>
    ''' The rebuilt color is unnamed, so it may not equal, say, Color.Lime despite having the same
    ''' ARGB value.
    ''' </summary>
    Public Function ToColor() As Color
        Return Color.FromArgb(m_SerializableColor)
    End Function
End Class

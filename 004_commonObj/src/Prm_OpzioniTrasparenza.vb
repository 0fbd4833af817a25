' Holds four layer transparency values and a key color kept as separate r, g and b integers.
' GetTrasparencyKey and SetTrasparencyKey convert between those fields and a Color. The
' parameterless constructor sets each layer to 80 and the key to 0, 255, 0.
Imports System.Drawing
<Serializable> _
Public Class Prm_OpzioniTrasparenza

    Public Layer0_TrasparencyValue As Integer
    Public Layer1_TrasparencyValue As Integer
    Public Layer2_TrasparencyValue As Integer
    Public Layer3_TrasparencyValue As Integer
    Public r As Integer
    Public g As Integer
    Public b As Integer

    ''' <summary>
    ''' FromArgb with three arguments gives alpha 255, and a component outside 0 to 255 throws
    ''' ArgumentException.
    ''' </summary>
    Public Function GetTrasparencyKey() As Color
        Return System.Drawing.Color.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' Only the red, green and blue bytes are kept; the alpha of v is dropped.
    ''' </summary>
    Public Sub SetTrasparencyKey(v As Color)
        r = v.R
        g = v.G
        b = v.B
    End Sub

    Public Sub New()
        Me.New(80, 80, 80, 80, System.Drawing.Color.FromArgb(0, 255, 0))
    End Sub

    Public Sub New(p_Layer0_TrasparencyValue As Integer, p_Layer1_TrasparencyValue As Integer, p_Layer2_TrasparencyValue As Integer, p_Layer3_TrasparencyValue As Integer, p_TrasparencyKey As Color)
        Layer0_TrasparencyValue = p_Layer0_TrasparencyValue
        Layer1_TrasparencyValue = p_Layer1_TrasparencyValue
        Layer2_TrasparencyValue = p_Layer2_TrasparencyValue
        Layer3_TrasparencyValue = p_Layer3_TrasparencyValue
        SetTrasparencyKey(p_TrasparencyKey)
    End Sub
End Class

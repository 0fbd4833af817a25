Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Per-pixel alpha work on 32-bit ARGB bitmaps, done on the locked bits.
''' </summary>
Public Class fastbmp

    ''' <summary>
    ''' Scales every pixel's alpha to p_Alpha (255 leaves it as it is, 0 makes it transparent).
    ''' With p_isKeyTransparent, pixels of the key colour's RGB become fully transparent.
    ''' </summary>
    Public Shared Sub SetAlpha(ByVal p_b As Bitmap, ByVal p_Alpha As Byte, ByVal p_isKeyTransparent As Boolean, ByVal p_KeyColor As Color)
        Dim r As New Rectangle(0, 0, p_b.Width, p_b.Height)
        Dim bd As BitmapData = p_b.LockBits(r, ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        Dim px(bd.Width * bd.Height - 1) As Integer
        Dim key As Integer = p_KeyColor.ToArgb() And &HFFFFFF
        For y As Integer = 0 To bd.Height - 1
            Dim row As New IntPtr(bd.Scan0.ToInt64() + CLng(y) * bd.Stride)
            Marshal.Copy(row, px, y * bd.Width, bd.Width)
        Next
        For i As Integer = 0 To px.Length - 1
            Dim c As Integer = px(i)
            If p_isKeyTransparent AndAlso (c And &HFFFFFF) = key Then
                px(i) = 0
            Else
                Dim a As Integer = ((c >> 24) And &HFF) * p_Alpha \ 255
                px(i) = (a << 24) Or (c And &HFFFFFF)
            End If
        Next
        For y As Integer = 0 To bd.Height - 1
            Dim row As New IntPtr(bd.Scan0.ToInt64() + CLng(y) * bd.Stride)
            Marshal.Copy(px, y * bd.Width, row, bd.Width)
        Next
        p_b.UnlockBits(bd)
    End Sub

    ''' <summary>
    ''' Makes every pixel fully transparent.
    ''' </summary>
    Public Shared Sub Clear(ByVal p_b As Bitmap)
        Dim g As Graphics = Graphics.FromImage(p_b)
        g.Clear(Color.Transparent)
        g.Dispose()
    End Sub

End Class

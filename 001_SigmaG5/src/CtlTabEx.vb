' Draws the tab headers itself and adds a small close square to each tab; clicking inside that
' square removes the tab. The selected tab's caption is drawn red and bold, and all other captions
' black and regular. Drawing and click testing both build the square with GetCloseAreaRectangle
' from GetTabRect, so the hit area always matches the drawn box. Hosts plug in through two public
' delegate fields. One can veto a removal, and the other is told which page became selected.
Imports System.Runtime.InteropServices
<ComVisibleAttribute(False)> Partial Public Class CtlTabEx
    Inherits System.Windows.Forms.TabControl


    ''' <summary>
    ''' Receives the control and the index of the tab being closed. Returning False keeps the page.
    ''' </summary>
    Public Delegate Function PreRemoveTab(ByVal TabC As TabControl, ByVal i As Integer) As Boolean
    ''' <summary>
    ''' While this stays Nothing, every click on a close square removes its page without asking.
    ''' </summary>
    Public PreRemoveTabPage As PreRemoveTab = Nothing

    Public Delegate Sub SelectedTabPageChanged(ByVal newTabPage As TabPage)
    ''' <summary>
    ''' Invoked from the SelectedIndexChanged handler with the newly selected page. Leaving it
    ''' Nothing turns off the notification.
    ''' </summary>
    Public SelectedChanged As SelectedTabPageChanged = Nothing


    ''' <summary>
    ''' The close square is 10 by 10 pixels. The 3-pixel pads place it inside the tab, inset the
    ''' caption from the left edge and inset the cross inside the square.
    ''' </summary>
    Private Const r_Width As Integer = 10
    Private Const r_Height As Integer = 10
    Private Const x_Pad As Integer = 3
    Private Const y_Pad As Integer = 3

    Public Sub New()
        InitializeComponent()
        ' OnDrawItem is only raised for each tab when the mode is OwnerDraw. Without this, the
        ' framework draws the headers and no close square appears.
        Me.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed

    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        MyBase.OnDrawItem(e)

        Dim myCaption As String = Me.TabPages(e.Index).Text
        Dim myRect As System.Drawing.Rectangle = e.Bounds
        Dim myTextBrush As Brush
        ' The font height is half the header height in pixels, so an ItemSize.Height of 20 gives a
        ' 10-pixel font. The same value centres the caption vertically.
        Dim myFontsize As Integer = Me.ItemSize.Height \ 2

        ' Uses GetTabRect rather than e.Bounds, which is the same source OnMouseClick tests
        ' against.
        myRect = Me.GetTabRect(e.Index)

        Dim myFont As Font
        If Me.TabPages(e.Index) IsNot Me.SelectedTab Then
            myTextBrush = New SolidBrush(Color.Black)

            myFont = New Font(Me.Font.FontFamily, myFontsize, FontStyle.Regular, GraphicsUnit.Pixel)
        Else
            myTextBrush = New SolidBrush(Color.Red)
            myFont = New Font(Me.Font.FontFamily, myFontsize, FontStyle.Bold, GraphicsUnit.Pixel)
        End If
        Me.DrawCloseAreaRectangle(e, Me.GetCloseAreaRectangle(New Rectangle(myRect.X, myRect.Y, myRect.Width, myRect.Height)))

        ' Example: with a tab at Y=2, Height=20 and a 10-pixel font, the text top is 2 + (20 - 10)
        ' \ 2 = 7.
        e.Graphics.DrawString(myCaption, myFont, myTextBrush, myRect.X + x_Pad, myRect.Y + (myRect.Height - myFontsize) \ 2)
        ' The brush and font are created on every draw, so they are released here.
        myTextBrush.Dispose() : myFont.Dispose()
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseClick(e)

        Dim myPoint As Point = e.Location

        ' Tests the click point against the close square of every tab. Clicks elsewhere only reach
        ' the base handling.
        Dim i As Integer = 0
        Do While i < Me.TabCount
            Dim myRect As Rectangle = Me.GetTabRect(i)
            myRect = Me.GetCloseAreaRectangle(myRect)

            If (myRect.Contains(myPoint)) Then Me.CloseTab(i)
            i += 1
        Loop
    End Sub

    Private Function GetCloseAreaRectangle(ByVal r As Rectangle) As Rectangle
        ' Example: the tab rectangle X=0, Y=2, W=80, H=20 becomes X=67, Y=5, W=10, H=10. Its right
        ' edge then sits 3 pixels inside the tab's right edge.
        r.Offset(r.Width - (r_Width + x_Pad), y_Pad)
        r.Width = r_Width
        r.Height = r_Height
        Return r
    End Function


    ''' <summary>
    ''' White top and left edges with black bottom and right edges give a raised look. A black X is
    ''' then drawn inside the box.
    ''' </summary>
    Private Sub DrawCloseAreaRectangle(ByVal e As System.Windows.Forms.DrawItemEventArgs, ByVal r As Rectangle)
        Dim myBlackBrush As Brush = New SolidBrush(Color.Black)
        Dim myBlackPen As Pen = New Pen(myBlackBrush)
        Dim myWhiteBrush As Brush = New SolidBrush(Color.White)
        Dim myWhitePen As Pen = New Pen(myWhiteBrush)
        Dim x1 As Integer = r.X
        Dim x2 As Integer
        Dim y1 As Integer = r.Y
        Dim y2 As Integer
        x2 = r.X + r.Width
        y2 = r.Y + r.Height

        e.Graphics.DrawLine(myWhitePen, x1, y1, x2, y1)
        e.Graphics.DrawLine(myWhitePen, x1, y1, x1, y2)
        e.Graphics.DrawLine(myBlackPen, x1, y2, x2, y2)
        e.Graphics.DrawLine(myBlackPen, x2, y1, x2, y2)

        myBlackPen.Width = myWhitePen.Width * (1.0F)
        ' In a 10-pixel square, pulling each end in by 3 pixels leaves a cross 4 pixels wide.
        x1 += x_Pad : y1 += y_Pad : x2 -= x_Pad : y2 -= y_Pad
        e.Graphics.DrawLine(myBlackPen, x1, y1, x2, y2)
        e.Graphics.DrawLine(myBlackPen, x1, y2, x2, y1)
        myBlackPen.Dispose() : myWhitePen.Dispose() : myBlackBrush.Dispose() : myWhiteBrush.Dispose()
    End Sub

    Private Sub CloseTab(ByVal i As Integer)
        ' OrElse skips the delegate when none is set. When one is set, its False result cancels
        ' the removal.
        If PreRemoveTabPage Is Nothing OrElse PreRemoveTabPage(Me, i) Then
            Me.TabPages.Remove(Me.TabPages(i))
        End If
    End Sub

    Private Sub CtlTabEx_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    Private Sub CtlTabEx_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        If (Not SelectedChanged Is Nothing) Then SelectedChanged(Me.SelectedTab)
    End Sub
End Class

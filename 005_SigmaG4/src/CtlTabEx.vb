' Tab control that owner-draws each tab header with its caption and a small close box, and removes
' a tab when its close box is clicked. Painting and click testing both take the box from
' GetCloseAreaRectangle, so they always agree on where it is. Two public delegate fields let the
' host veto a removal and learn of each selection change.
Imports System.Runtime.InteropServices
Public Delegate Sub SelectedTabPageChanged(ByVal selectedTabControl As TabPage)
Public Delegate Function PreRemoveTab(ByVal sender As Object, ByVal i As Integer) As Boolean

''' <summary>
''' CtlTabEx - TabControl with CloseButtons
''' </summary>
''' <remarks></remarks>
<ComVisible(False)> _
Public Class CtlTabEx
    Inherits TabControl

    ''' <summary>
    ''' Optional veto hook, called with this control and the tab index before a close. Returning
    ''' False keeps the tab; when the hook is unset, every clicked close box removes its tab.
    ''' </summary>
    Public PreRemoveTabPage As PreRemoveTab = Nothing
    Public SelectedChanged As SelectedTabPageChanged = Nothing

    Const r_Width As Integer = 10
    Const r_Height As Integer = 10
    Const x_Pad As Integer = 3
    Const y_Pad As Integer = 3

    ''' <summary>
    ''' default constructor
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        MyBase.New()
        InitializeComponent()
        ' Owner drawing is what makes OnDrawItem run for each tab, so without it the close boxes
        ' are never painted.
        Me.DrawMode = TabDrawMode.OwnerDrawFixed
    End Sub

    ''' <summary>
    ''' Draw main tabpages, closed buttons
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        MyBase.OnDrawItem(e)

        Dim bf As Brush
        Dim f_ As Font
        Dim fHeight As Integer
        Dim fs As String = Me.TabPages(e.Index).Text

        Dim rect As Rectangle = e.Bounds
        ' Caption font is half the tab strip height in pixels: with an ItemSize height of 20 the
        ' text is 10 px tall and, in a 20 px tall tab, starts (20-10)\2 = 5 px below the top.
        fHeight = Me.ItemSize.Height \ 2

        rect = Me.GetTabRect(e.Index)
        ' The selected tab is drawn in bold red, every other tab in regular black.
        If Not Me.TabPages(e.Index) Is Me.SelectedTab Then
            bf = New SolidBrush(Color.Black)
            f_ = New Font(Me.Font.FontFamily, fHeight, FontStyle.Regular, GraphicsUnit.Pixel)
        Else
            bf = New SolidBrush(Color.Red)
            f_ = New Font(Me.Font.FontFamily, fHeight, FontStyle.Bold, GraphicsUnit.Pixel)
        End If
        DrawCloseAreaRectangle(e, GetCloseAreaRectangle(New Rectangle(rect.X, rect.Y, rect.Width, rect.Height)))
        e.Graphics.DrawString(fs, f_, bf, rect.X + x_Pad, rect.Y + ((rect.Height - fHeight) \ 2))
        bf.Dispose()
        f_.Dispose()

    End Sub

    ''' <summary>
    ''' mouse click on titles
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)

        Dim i As Integer
        Dim p As Point = e.Location
        i = 0
        While i < Me.TabCount
            Dim crect As Rectangle = Me.GetTabRect(i)
            crect = GetCloseAreaRectangle(crect)
            ' Every tab's box is tested, so a click outside all close boxes closes nothing.
            If crect.Contains(p) Then
                CloseTab(i)
            End If
            i += 1
        End While
    End Sub

    ''' <summary>
    ''' Gets the close area rectangle.
    ''' </summary>
    ''' <param name="r">The rectangle.</param>
    ''' <returns>Rectangle</returns>
    Private Function GetCloseAreaRectangle(ByVal r As Rectangle) As Rectangle
        ' The box is a fixed 10x10 square placed 13 px in from the right edge and 3 px down. For a
        ' tab at X=0, Y=0 with width 80 it spans X 67 to 77 and Y 3 to 13.
        r.Offset((r.Width - 13), 3)
        r.Width = 10
        r.Height = 10
        Return r
    End Function

    ''' <summary>
    ''' Draws close area rectangle.
    ''' </summary>
    ''' <param name="e">The RectangleEventArgs</param>
    ''' <param name="r">The rectangle.</param>
    Private Sub DrawCloseAreaRectangle(ByVal e As DrawItemEventArgs, ByVal r As Rectangle)
        Dim b As Brush
        Dim p As Pen
        Dim wp As Pen
        b = New SolidBrush(Color.Black)
        p = New Pen(b)
        b.Dispose()
        b = New SolidBrush(Color.White)
        wp = New Pen(b)
        b.Dispose()
        Dim x0 As Integer = r.X
        Dim y0 As Integer = r.Y
        Dim x1 As Integer = r.X + r.Width
        Dim y1 As Integer = r.Y + r.Height
        ' White top and left edges with black bottom and right edges give the box a raised look.
        e.Graphics.DrawLine(wp, x0, y0, x1, y0)
        e.Graphics.DrawLine(wp, x0, y0, x0, y1)
        e.Graphics.DrawLine(p, x0, y1, x1, y1)
        e.Graphics.DrawLine(p, x1, y0, x1, y1)
        p.Width = wp.Width * 1.0F
        ' The cross is drawn 3 px inside the frame, so in a 10 px box each arm covers 4 px.
        x0 += 3
        y0 += 3
        x1 -= 3
        y1 -= 3
        e.Graphics.DrawLine(p, x0, y0, x1, y1)
        e.Graphics.DrawLine(p, x0, y1, x1, y0)
        p.Dispose()
        wp.Dispose()
    End Sub

    ''' <summary>Closes the tab.</summary>
    Private Sub CloseTab(ByVal i As Integer)
        If Not PreRemoveTabPage Is Nothing Then

            Dim mantieni As Boolean = PreRemoveTabPage.Invoke(Me, i)
            If Not mantieni Then Return
        End If

        Me.TabPages.Remove(Me.TabPages(i))
    End Sub

    ''' <summary>
    ''' initial view
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private Sub CtlTabEx_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub

    Private Sub CtlTabEx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Me.SelectedIndexChanged
        If Not SelectedChanged Is Nothing Then
            SelectedChanged(Me.SelectedTab)
        End If
    End Sub

End Class

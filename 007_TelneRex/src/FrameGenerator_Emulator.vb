Imports System.Drawing.Imaging
Imports zenriTor

''' <summary>
''' On-screen output used when no DeckLink card is there: at its timer's pace it paints the scene
''' (normal pass, then the clock pass) through the TickPaint callback into a frame of the target
''' size, the window's own, and shows it in the output window given by its handle, at the
''' position it keeps.
''' </summary>
Public Class FrameGenerator_Emulator
    Private m_SceneSize As Size
    Private m_TargetSize As Size
    Private m_TickPaint As TickPaint
    Private m_hwnd As IntPtr
    Private m_Position As Point
    Private m_KeyColor As Color
    Private m_Timer As Threading.Timer = Nothing
    Private m_isPainting As Integer = 0
    Private m_SelectedBitmap As Bitmap = Nothing
    Private m_SelectedOpacity As Integer = 255
    Private ReadOnly lk As New Object

    Public Sub New(ByVal p_SceneSize As Size, ByVal p_TickPaint As TickPaint, ByVal p_TargetSize As Size, ByVal p_hwnd As IntPtr, ByVal p_y As Integer, ByVal p_x As Integer, ByVal p_ArgbKey As Integer)
        m_SceneSize = p_SceneSize
        m_TickPaint = p_TickPaint
        m_TargetSize = p_TargetSize
        m_hwnd = p_hwnd
        m_Position = New Point(p_x, p_y)
        m_KeyColor = Color.FromArgb(p_ArgbKey)
    End Sub

    Public Sub startTick(ByVal p_Milliseconds As Integer)
        stopTick()
        m_Timer = New Threading.Timer(AddressOf Tick, Nothing, 0, p_Milliseconds)
    End Sub

    Public Sub stopTick()
        If m_Timer IsNot Nothing Then
            m_Timer.Dispose()
            m_Timer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The output window moved: frames are shown at its new place.
    ''' </summary>
    Public Sub frameEmulator_setPosition(ByVal p_x As Integer, ByVal p_y As Integer)
        m_Position = New Point(p_x, p_y)
    End Sub

    ''' <summary>
    ''' A bitmap drawn over every frame with the given opacity (0-255); Nothing removes it.
    ''' </summary>
    Public Sub SelectBitmap(ByVal p_bmp As Bitmap, ByVal p_Opacity As Integer)
        SyncLock lk
            m_SelectedBitmap = p_bmp
            m_SelectedOpacity = p_Opacity
        End SyncLock
    End Sub

    ''' <summary>
    ''' Paints one frame of the target size into g: the scene, the selected bitmap and, when
    ''' p_isDrawCron, the clock.
    ''' </summary>
    Public Sub DrawImage(ByVal g As Graphics, ByVal p_isDrawCron As Boolean)
        If m_SceneSize = m_TargetSize Then
            m_TickPaint(g, m_SceneSize, False, m_TargetSize)
        Else
            Using sceneBmp As New Bitmap(m_SceneSize.Width, m_SceneSize.Height, PixelFormat.Format32bppArgb)
                Using gs As Graphics = Graphics.FromImage(sceneBmp)
                    m_TickPaint(gs, m_SceneSize, False, m_TargetSize)
                End Using
                g.DrawImage(sceneBmp, New Rectangle(0, 0, m_TargetSize.Width, m_TargetSize.Height))
            End Using
        End If
        SyncLock lk
            If m_SelectedBitmap IsNot Nothing Then
                Dim cm As New ColorMatrix()
                cm.Matrix33 = Math.Max(0, Math.Min(255, m_SelectedOpacity)) / 255.0F
                Using ia As New ImageAttributes()
                    ia.SetColorMatrix(cm)
                    g.DrawImage(m_SelectedBitmap, New Rectangle(0, 0, m_TargetSize.Width, m_TargetSize.Height), 0, 0, m_SelectedBitmap.Width, m_SelectedBitmap.Height, GraphicsUnit.Pixel, ia)
                End Using
            End If
        End SyncLock
        If p_isDrawCron Then
            m_TickPaint(g, m_SceneSize, True, m_TargetSize)
        End If
    End Sub

    ''' <summary>
    ''' One timer tick: a frame on the key colour, handed to the window's thread, which shows it as
    ''' the window's picture. A tick that comes while the previous one still paints is skipped.
    ''' </summary>
    Private Sub Tick(ByVal state As Object)
        If Threading.Interlocked.Exchange(m_isPainting, 1) = 1 Then Return
        Try
            Dim ctl As Control = Control.FromHandle(m_hwnd)
            If ctl Is Nothing OrElse ctl.IsDisposed Then Return
            m_TargetSize = ctl.ClientSize
            Dim frame As New Bitmap(m_TargetSize.Width, m_TargetSize.Height, PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(frame)
                g.Clear(m_KeyColor)
                DrawImage(g, True)
            End Using
            ctl.BeginInvoke(New Action(Of Control, Bitmap)(AddressOf Show_Frame), ctl, frame)
        Catch ex As Exception
        Finally
            Threading.Interlocked.Exchange(m_isPainting, 0)
        End Try
    End Sub

    Private Sub Show_Frame(ByVal ctl As Control, ByVal frame As Bitmap)
        If m_Timer Is Nothing OrElse ctl.IsDisposed Then
            frame.Dispose()
            Return
        End If
        If ctl.Location <> m_Position And ctl.Parent Is Nothing Then ctl.Location = m_Position
        Dim old As Image = ctl.BackgroundImage
        ctl.BackgroundImageLayout = ImageLayout.None
        ctl.BackgroundImage = frame
        If old IsNot Nothing Then old.Dispose()
    End Sub
End Class

Imports System.Drawing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports DirectShowLib

''' <summary>
''' Wraps a VMR-9 filter in windowless mode and follows display mode changes. Dispose must be
''' called to unhook the handler from the static SystemEvents event, which otherwise keeps this
''' instance alive.
''' </summary>
Public Class VMR9RenderLessHelper
   Implements IDisposable

   Private Const SHIFTEDPIXELS As Integer = 10


   ''' <summary>
   ''' gets a reference to the VideoMixingRenderer Filter
   ''' </summary>
   ''' <value></value>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public ReadOnly Property vmr() As VideoMixingRenderer9
       Get
           Return _vmr
       End Get
   End Property

   ''' <summary>
   ''' gets a reference to the IVMRWindowlessControl9 interface of the 
   ''' VideoMixingRenderer Filter
   ''' </summary>
   ''' <value></value>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public ReadOnly Property vmrRenderless() As IVMRWindowlessControl9
       Get
           Return WindowLessCTRL
       End Get
   End Property

   ''' <summary>
   ''' a reference to the VideoMixingRenderer Filter
   ''' </summary>
   ''' <remarks></remarks>
   Private _vmr As IBaseFilter

   ''' <summary>
   ''' To add/remove Event handlers
   ''' </summary>
   ''' <remarks></remarks>
   Private _IsEventHandlersAdded As Boolean

   ''' <summary>
   ''' Reference to the EventHandler.
   ''' </summary>
   ''' <remarks></remarks>
   Private ScreenChangesSub As EventHandler


   ''' <summary>
   ''' Reference to the IVMRWindowlessControl9 interface of the vmr9
   ''' </summary>
   ''' <remarks></remarks>
   Private WindowLessCTRL As IVMRWindowlessControl9

   ''' <summary>
   ''' Pointer the the user control's window
   ''' </summary>
   ''' <remarks></remarks>
   Dim _hdl As IntPtr

   ''' <summary>
   ''' to avoid showing multiple errorboxes
   ''' </summary>
   ''' <remarks></remarks>
   Dim errorbox_Showed As Boolean = False


   ''' <summary>
   ''' Creates the Vmr9 in windowless mode.
   ''' </summary>
   ''' <param name="pwidth"></param>
   ''' <param name="pheight"></param>
   ''' <param name="hdl"></param>
   ''' <remarks></remarks>
   Public Sub New(ByVal pwidth As Integer, ByVal pheight As Integer, ByVal hdl As IntPtr)
       ' Top and left are fixed at 0.
       MyClass.New(0, 0, pwidth, pheight, hdl)
   End Sub

   ''' <summary>
   ''' </summary>
   ''' <param name="top"></param>
   ''' <param name="left"></param>
   ''' <param name="pwidth"></param>
   ''' <param name="pheight"></param>
   ''' <param name="hdl"></param>
   ''' <remarks></remarks>
   Public Sub New(ByVal top As Integer, ByVal _
   left As Integer, ByVal pwidth As Integer, ByVal _
   pheight As Integer, ByVal hdl As IntPtr)

       ' The delegate is kept in a field so RemoveHandlers detaches exactly the instance that
       ' AddHandlers attached.
       ScreenChangesSub = New EventHandler(AddressOf SystemEvents_DisplaySettingsChanged)

       ' Create the VideoMixingRenderer9 and configure it for windowless mode
       _vmr = CType(New VideoMixingRenderer9(), IBaseFilter)

       ' Setup the VMR9 in windowless mode
       ConfigureVMR9InWindowlessMode(top, left, pwidth, pheight, hdl)
       ' repaint passes this handle to RepaintVideo.
       _hdl = hdl

       'adds all Handlers e.g. mouse, getting focus etc.
       AddHandlers()
   End Sub

   ''' <summary>
   ''' blits the last frame into e.g. a panel or a picturebox
   ''' </summary>
   ''' <param name="g"></param>
   ''' <remarks></remarks>
   Public Sub repaint(ByVal g As Graphics)

       If WindowLessCTRL IsNot Nothing Then
           ' Get the Hdc for the Panel
           Dim hdcDest As IntPtr = g.GetHdc()

           ' Blt the brush into that panel
           WindowLessCTRL.RepaintVideo(_hdl, hdcDest)
           ' The HDC must be released before g is used for any other drawing.
           g.ReleaseHdc()
       End If
   End Sub

   ''' <summary>
   ''' gets the last framerun in the VMR9
   ''' </summary>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function GetSnapImage() As Bitmap
       ' Stays Nothing when there is no windowless control, no image, or any failure.
       Dim bmp As Bitmap = Nothing
       If WindowLessCTRL IsNot Nothing Then
           'To get the image
           Dim curImg As IntPtr = IntPtr.Zero

           Try
               ' Read the current VMR9 Image into our BitMap
               Dim hr As Integer = WindowLessCTRL.GetCurrentImage(curImg)
               DsError.ThrowExceptionForHR(hr)

               ' The buffer from GetCurrentImage starts with a 40-byte BITMAPINFOHEADER, and the
               ' pixels follow it.
               If curImg <> IntPtr.Zero Then

                   Dim bMap As New BitmapInfoHeader()
                   Marshal.PtrToStructure(curImg, bMap)

                   ' Only 24, 32 and 48 bits per pixel are accepted. Any other count throws and
                   ' is reported through the message box below.
                   Dim pFmt As System.Drawing.Imaging.PixelFormat = System.Drawing.Imaging.PixelFormat.Format24bppRgb
                   Select Case bMap.BitCount
                       Case 24
                           pFmt = System.Drawing.Imaging.PixelFormat.Format24bppRgb
                       Case 32
                           pFmt = System.Drawing.Imaging.PixelFormat.Format32bppRgb
                       Case 48
                           pFmt = System.Drawing.Imaging.PixelFormat.Format48bppRgb
                       Case Else
                           Throw New Exception("BitCount unknown")
                   End Select

                   ' Stride is bytes per pixel times width. For example, 24 bpp at 720 wide gives
                   ' 3 * 720 = 2160 bytes per row.
                   bmp = New Bitmap(bMap.Width, bMap.Height, (bMap.BitCount / 8) * bMap.Width, pFmt, New IntPtr(curImg.ToInt64() + 40))

                   ' DIB rows are stored bottom-up, so a vertical flip gives the upright image.
                   bmp.RotateFlip(RotateFlipType.RotateNoneFlipY)
                   ' Under Mono the flip stays on the DIB memory freed below, so a copy that owns its
                   ' pixels is returned.
                   Dim own As New Bitmap(bmp) : bmp.Dispose() : bmp = own
               End If

           Catch ex As Exception
               'error box to inform develepor, it will be only showed once
               If Not errorbox_Showed Then
                   MessageBox.Show("Failed getting image: " + ex.Message)
                   errorbox_Showed = True
               End If
           Finally
               ' Freeing IntPtr.Zero does nothing, so this also covers a failed GetCurrentImage.
               Marshal.FreeCoTaskMem(curImg)
           End Try
       End If
       Return bmp

   End Function

   ''' <summary>
   ''' Draws a provided bitmap in a graphics rectangle
   ''' </summary>
   ''' <param name="bmp"></param>
   ''' <param name="g"></param>
   ''' <param name="r"></param>
   ''' <remarks></remarks>
   Public Sub DrawSnapImage(ByVal bmp As Bitmap, ByVal g As Graphics, ByVal r As Rectangle)

       If bmp IsNot Nothing Then
           'Draw the bitmap into the Graphic rectangle
           g.DrawImage(bmp, r, 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel)
       End If
   End Sub

   ''' <summary>
   ''' draws the last frame run in a provided graphic surface in a 
   ''' rectangle
   ''' </summary>
   ''' <param name="g"></param>
   ''' <param name="r"></param>
   ''' <remarks></remarks>
   Public Sub SnapImage(ByVal g As Graphics, ByVal r As Rectangle)
       ' If no frame could be grabbed, GetSnapImage returns Nothing and nothing is drawn.
       If WindowLessCTRL IsNot Nothing Then

           'Get the frame
           Dim bmp As Bitmap = GetSnapImage()

           DrawSnapImage(bmp, g, r)
       End If
   End Sub

   ''' <summary>
   ''' Configures the VMR9 in Windowless mode
   ''' </summary>
   ''' <param name="pTop">Top coords</param>
   ''' <param name="pLeft">Left coords</param>
   ''' <param name="pwidth"></param>
   ''' <param name="pheight"></param>
   ''' <param name="hdl"></param>
   ''' <remarks></remarks>
   Private Sub ConfigureVMR9InWindowlessMode(ByVal pTop As Integer, ByVal pLeft As Integer, ByVal pwidth As Integer, ByVal pheight As Integer, ByVal hdl As IntPtr)
       Dim hr As Integer = 0

       Dim config As IVMRFilterConfig9 = CType(_vmr, IVMRFilterConfig9)

       ' Not really needed for VMR-9 but this is how you
       ' set the graph to have 1 input stream
       hr = config.SetNumberOfStreams(1)
       DsError.ThrowExceptionForHR(hr)

       ' Set the renderering mode.  If an application does not call
       ' SetRenderingMode, the Video Mixing Renderer filter is in
       ' windowless mode by default
       hr = config.SetRenderingMode(VMR9Mode.Windowless)
       DsError.ThrowExceptionForHR(hr)
       ' The windowless control is taken only after windowless mode is set, and it is the same
       ' filter object as _vmr.
       WindowLessCTRL = CType(_vmr, IVMRWindowlessControl9)

       'If specified video is fit proportionally (default IRL) into the
       'monitor window
       '  Fullscreen: Black bars at the side
       ' else: Zoomed (because of crop) & sharper image, but some image 
       'parts are cutted.

       hr = WindowLessCTRL.SetAspectRatioMode(VMR9AspectRatioMode.LetterBox)
       DsError.ThrowExceptionForHR(hr)

       ' Set "Owner Window" To Render - must redo every time the control move 
       'for Windowless mode, this wnd is used just to set the video size / pos.
       If hdl <> IntPtr.Zero Then
           ' With a zero handle, both the clipping window and the video position are skipped.
           hr = WindowLessCTRL.SetVideoClippingWindow(hdl)
           DsError.ThrowExceptionForHR(hr)
           'and position?
           hr = VMR9Resize(pTop, pLeft, pwidth, pheight)
       End If

       ' Resetting this lets the first image failure of this instance show a message.
       errorbox_Showed = False

   End Sub

   ''' <summary>
   ''' Sets the Positions of the video window and the video image
   ''' </summary>
   ''' <param name="pTop">Top</param>
   ''' <param name="pLeft">Left</param>
   ''' <param name="pWidth">Width</param>
   ''' <param name="pheight">Height</param>
   ''' <remarks></remarks>
   Public Function VMR9Resize(ByVal pTop As Integer, ByVal pLeft As Integer, ByVal pWidth As Integer, ByVal pheight As Integer) As Integer

       'first param=Nothing - whole video frames can be see (black bars possible if ar is not equal)
       'else zoom and cropping can happen
       Return WindowLessCTRL.SetVideoPosition(Nothing, CType(New Rectangle(pLeft, pTop, pWidth, pheight), DsRect))

   End Function

   ''' <summary>
   ''' adds alle Handlers e.g. mouse, getting focus etc.
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub AddHandlers()
       ' Add the SystemEvents.DisplaySettingsChanged event handler
       AddHandler SystemEvents.DisplaySettingsChanged, ScreenChangesSub

       ' The flag makes RemoveHandlers detach only once, however often it is called.
       _IsEventHandlersAdded = True

   End Sub

   ''' <summary>
   ''' remove alle Handlers e.g. mouse, getting focus etc.
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub RemoveHandlers()
       If _IsEventHandlersAdded Then

           _IsEventHandlersAdded = False

           ' Remove the SystemEvents.DisplaySettingsChanged event handler
           RemoveHandler SystemEvents.DisplaySettingsChanged, ScreenChangesSub

       End If
   End Sub

   ''' <summary>
   ''' This Event is fired when Window Display mode changes eg.1024*768 to 1280*1024
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub SystemEvents_DisplaySettingsChanged()

       'clear last image per bitmapBlt
       WindowLessCTRL.DisplayModeChanged()

   End Sub

#Region "IDisposable Support"
   ''' <summary>
   ''' After the first Dispose, further calls skip the release steps.
   ''' </summary>
   Private disposedValue As Boolean = False ' Detect redundant calls

   ''' <summary>
   ''' Event handlers are removed only when disposing is True. The COM filter is released in both
   ''' cases.
   ''' </summary>
   Protected Overridable Sub Dispose(ByVal disposing As Boolean)
       ' Don't dispose of it if we've been disposed.
       If Not disposedValue Then
           ' If this is being called from the Dispose method, clean up managed resources too.
           If disposing Then
               RemoveHandlers()
           End If

           ' Clean up unmanaged resources (Com Objects!)
           WindowLessCTRL = Nothing
           ' WindowLessCTRL refers to the same filter, so it is cleared before the filter is
           ' released.
           DX_Graph_Base.ReleaseCOMObj(_vmr)
       End If

       ' Set a flag to detect redundant calls to the Dispose method.
       disposedValue = True
   End Sub

   ''' <summary>
   ''' Dispose Unmanaged Resource
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub Dispose() Implements IDisposable.Dispose
       ' Call the Dispose method that does the actual releasing of resources.
       Dispose(True)
       ' This New Statement prevents the Garbage Collector from 
       ' having to call the destructor or the Finalize method, because
       ' the resources have been properly disposed.
       GC.SuppressFinalize(Me)
   End Sub
#End Region


End Class

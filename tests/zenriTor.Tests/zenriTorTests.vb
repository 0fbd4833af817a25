Imports System.Drawing.Imaging
Imports System.Windows.Forms

''' <summary>
''' Tests for the graphics objects: a layer template read from XML, grid paging, fades, saving and
''' reloading a layer, the output graph's paint and sample callbacks, and video clips.
''' </summary>
Public Class zenriTorTests

    Private Shared Function Data(ParamArray kv() As String) As Dictionary(Of String, SubstDataElement)
        Dim d As New Dictionary(Of String, SubstDataElement)
        ' Keys and values alternate, so Data("@@NOME.", "ROSSI") gives one entry. An odd count
        ' reads past the end and throws, and a repeated key keeps its last value.
        For i As Integer = 0 To kv.Length - 1 Step 2
            d(kv(i)) = New SubstDataElement(kv(i + 1))
        Next
        Return d
    End Function

    Private Shared Function Draw(item As Grf_Item, w As Integer, h As Integer) As Bitmap
        Dim b As New Bitmap(w, h, PixelFormat.Format32bppArgb)
        Using g As Graphics = Graphics.FromImage(b)
            Dim r As New Rectangle(0, 0, w, h)
            ' Each call is one Paint of the item, with Nothing as sender and the whole bitmap as
            ' clip and target; the fade test treats each call as one frame.
            item.Paint(Nothing, New PaintEventArgs(g, r), r)
        End Using
        Return b
    End Function

    ''' <summary>Bounds of the pixels drawn with more than half alpha.</summary>
    Private Shared Function Ink(b As Bitmap) As Rectangle
        ' The bounds start inverted so the first hit replaces them. If no pixel passes the test,
        ' x1 stays -1 and the result is Rectangle.Empty.
        Dim x0 = b.Width, y0 = b.Height, x1 = -1, y1 = -1
        For y = 0 To b.Height - 1
            For x = 0 To b.Width - 1
                If b.GetPixel(x, y).A > 128 Then
                    x0 = Math.Min(x0, x) : y0 = Math.Min(y0, y) : x1 = Math.Max(x1, x) : y1 = Math.Max(y1, y)
                End If
            Next
        Next
        ' The +1 makes right and bottom exclusive, so a single pixel at (5,5) gives a 1x1
        ' rectangle.
        Return If(x1 < 0, Rectangle.Empty, Rectangle.FromLTRB(x0, y0, x1 + 1, y1 + 1))
    End Function

    Private Shared Function Temp(name As String) As String
        ' The GUID keeps names unique in the shared temp folder across parallel and repeated runs.
        Return IO.Path.Combine(IO.Path.GetTempPath(), "zenriTor_" & Guid.NewGuid().ToString("N") & "_" & name)
    End Function

    Private Shared Function TextItem(subst As String) As Grf_Text
        ' A 190x30 text row at (5,5) with id txt, white on a transparent back, filled from the
        ' given substitution key.
        Return New Grf_Text(New Point(5, 5), New Size(190, 30), "", New Font(FontFamily.GenericSansSerif, 14), 1, 255, subst, "txt", Color.Transparent, Color.White)
    End Function

    <Fact>
    Public Sub TemplateLayer_DrawsKeyDataText()
        Dim path = Temp("TPL.xml")
        ' The XML holds one Grf_Text bound to @@NOME., with its size forced to 190x30 at (5,5), as
        ' a saved layer would hold it.
        IO.File.WriteAllText(path,
            "<Grf_Layer xmlns:xsi='http://www.w3.org/2001/XMLSchema-instance'><m_Id>TPL</m_Id>" &
            "<Size><Width>200</Width><Height>50</Height></Size><m_Grf_Items><Grf_Obj_Item><key>txt</key>" &
            "<item xsi:type='Grf_Text'><m_RelativePosition><X>5</X><Y>5</Y></m_RelativePosition><m_Id>txt</m_Id>" &
            "<Size><Width>190</Width><Height>30</Height></Size><m_SubstitutionId>@@NOME.</m_SubstitutionId>" &
            "<m_BackColor_S><m_SerializableColor>0</m_SerializableColor></m_BackColor_S>" &
            "<m_font><FontFamily>DejaVu Sans</FontFamily><GraphicsUnit>Point</GraphicsUnit><Size>14</Size><Style>Regular</Style></m_font>" &
            "<m_ForeColor_S><m_SerializableColor>-1</m_SerializableColor></m_ForeColor_S>" &
            "<m_Max_Size><Width>190</Width><Height>30</Height></m_Max_Size><m_is_SizeForced>true</m_is_SizeForced>" &
            "</item></Grf_Obj_Item></m_Grf_Items></Grf_Layer>")
        Dim lay = Grf_Scene.DeserializeLayer("TPL", path)
        IO.File.Delete(path)

        ' Before InitData the text is empty, so nothing is drawn.
        Assert.True(Ink(Draw(lay, 200, 50)).IsEmpty)
        lay.InitData(Data("@@NOME.", "ROSSI"))
        Dim ink1 = Ink(Draw(lay, 200, 50))

        Assert.Equal("ROSSI", CType(lay.get_Grf_Item("txt"), Grf_Text).text)
        Assert.False(ink1.IsEmpty)
        ' The ink must stay inside the item's forced rectangle; on failure the message shows the
        ' bounds that were found.
        Assert.True(New Rectangle(5, 5, 190, 30).Contains(ink1), ink1.ToString())
    End Sub

    <Fact>
    Public Sub Grid_PagesToSecondPage()
        Dim back As New Grf_Obj(New Point(0, 0), New Size(200, 100), 0, Color.Transparent, 255, "back", True)
        Dim grid As New Grf_GridRows(back, 2, TextItem("@@NOME."), 1, 2, "GRID")
        Dim d = Data("@@GRD_MAXROWS.", "3", "@@NOME.1", "A", "@@NOME.2", "B", "@@NOME.3", "C")
        grid.InitData(d)
        ' With 3 data rows the test expects 2 pages, which means two rows a page.
        Assert.Equal(2, grid.m_Pages)
        ' Row 1 of page 0 shows data row 2, the value under @@NOME.2.
        Assert.Equal("B", CType(grid.m_RowItems(1), Grf_Text).text)

        grid.Page_Next("", "GRID", d)

        Assert.Equal(1, grid.m_Curr_Page)
        ' Row 0 of page 1 is data row 1 * 2 + 0 + 1 = 3, so it shows C, the value under @@NOME.3.
        Assert.Equal("C", CType(grid.m_RowItems(0), Grf_Text).text)
        ' A further Page_Next on the last page must stay there rather than wrap around or run past
        ' the data.
        grid.Page_Next("", "GRID", d)
        Assert.Equal(1, grid.m_Curr_Page)
    End Sub

    <Fact>
    Public Sub FadeIn_ReachesFullAlpha()
        Dim box As New Grf_Obj(New Point(10, 10), New Size(20, 20), 1, Color.Red, 255, "box", New FX_FadeIn(5, 0), Nothing, 0, True)
        Dim lay As New Grf_Layer(New Point(0, 0), New Size(40, 40), 0, "L")
        lay.add_Grf_Item(box)
        Dim alphas As New List(Of Integer)
        For i = 1 To 8
            ' Samples the box's centre pixel once per paint, which builds a frame-by-frame alpha
            ' curve.
            alphas.Add(Draw(lay, 40, 40).GetPixel(20, 20).A)
        Next

        ' Frame 2 must be partly faded in and frame 3 more so. By frame 8 the box must be opaque
        ' and in the Visible state.
        Assert.True(alphas(1) > 0 AndAlso alphas(1) < 255, String.Join(",", alphas))
        Assert.True(alphas(2) > alphas(1), String.Join(",", alphas))
        Assert.Equal(255, alphas(7))
        Assert.Equal(Grf_Item.VisibleStateEnum.Visible, box.VisibleState)
    End Sub

    <Fact>
    Public Sub ContinuousOneFrameEffect_PaintReturns()
        Dim box As New Grf_Obj(New Point(10, 10), New Size(20, 20), 1, Color.Red, 255, "box",
                               New FX_FadeIn(1, 0, FX_Base.FX_RaiseEventTypeEnum.Always, FX_Base.FX_ApplyTypeEnum.This_Only), Nothing, 0, True)
        Dim lay As New Grf_Layer(New Point(0, 0), New Size(40, 40), 0, "L")
        lay.add_Grf_Item(box)

        ' Painting runs on a task, so a paint that never returns fails the test after 5 s instead
        ' of hanging the runner.
        Dim paint = Threading.Tasks.Task.Run(Sub() Draw(lay, 40, 40))

        Assert.True(paint.Wait(5000))
    End Sub

    <Fact>
    Public Sub LayerSavedAndReadBack_DrawsTheSame()
        Dim lay As New Grf_Layer(New Point(0, 0), New Size(200, 50), 0, "SAVE")
        lay.add_Grf_Item(New Grf_Obj(New Point(0, 0), New Size(200, 50), 0, Color.Navy, 200, "box", True))
        lay.add_Grf_Item(TextItem("@@NOME."))
        Dim path = Temp("SAVE.xml")
        ' Both layers get the same data after the round trip, so the pixel comparison covers only
        ' what was serialized: items, positions, colours and font.
        Grf_Scene.serializeLayer(lay, path)
        Dim back = Grf_Scene.DeserializeLayer("SAVE", path)
        IO.File.Delete(path)
        Dim d = Data("@@NOME.", "BIANCHI")
        lay.InitData(d)
        back.InitData(d)

        Dim a = Draw(lay, 200, 50), b = Draw(back, 200, 50)

        ' Guards against the test passing by comparing two blank images.
        Assert.False(Ink(a).IsEmpty)
        For y = 0 To 49
            For x = 0 To 199
                Assert.Equal(a.GetPixel(x, y), b.GetPixel(x, y))
            Next
        Next
    End Sub

    <Fact>
    Public Sub DeckLinkOutput_RunsFramesThroughTickPaint()
        Dim fast As Integer = 0
        Dim paint As TickPaint = Sub(g, drawSize, isHighSpeed, target)
                                     ' The callback may run on another thread, so the counter is
                                     ' raised with Interlocked.
                                     If isHighSpeed Then Threading.Interlocked.Increment(fast)
                                 End Sub
        Dim ctl As New GSSF_Graph_Controller(25, GRF_ConstValues.RES_SD, True, True, False, Point.Empty, paint, 0, 255)

        Assert.True(ctl.Graph_Start())
        Dim t0 = Date.Now
        ' Waits up to 5 s for three high-speed paints; the count is checked only after Graph_Stop.
        While fast < 3 AndAlso (Date.Now - t0).TotalSeconds < 5
            Threading.Thread.Sleep(20)
        End While
        Assert.True(ctl.Graph_Stop())
        Assert.True(fast >= 3)
    End Sub

    ''' <summary>
    ''' A minimal sample: an unmanaged buffer for one 720x576 frame at 4 bytes a pixel, which
    ''' records the times and data length the controller sets. The test itself frees the buffer.
    ''' </summary>
    Private Class Sample
        Implements DirectShowLib.IMediaSample
        Public Buf As IntPtr = Runtime.InteropServices.Marshal.AllocHGlobal(720 * 576 * 4)
        Public Length, T0, T1 As Long
        Public Function GetPointer(ByRef p As IntPtr) As Integer Implements DirectShowLib.IMediaSample.GetPointer
            p = Buf : Return 0
        End Function
        Public Function GetSize() As Integer Implements DirectShowLib.IMediaSample.GetSize
            Return 720 * 576 * 4
        End Function
        Public Function SetTime(a As DirectShowLib.DsLong, b As DirectShowLib.DsLong) As Integer Implements DirectShowLib.IMediaSample.SetTime
            T0 = a.ToInt64() : T1 = b.ToInt64() : Return 0
        End Function
        Public Function SetSyncPoint(s As Boolean) As Integer Implements DirectShowLib.IMediaSample.SetSyncPoint
            Return 0
        End Function
        Public Function SetActualDataLength(n As Integer) As Integer Implements DirectShowLib.IMediaSample.SetActualDataLength
            Length = n : Return 0
        End Function
    End Class

    <Fact>
    Public Sub DeckLinkSample_HoldsPaintedFrameAndItsTimes()
        Dim paint As TickPaint = Sub(g, drawSize, isHighSpeed, target) g.Clear(Color.Red)
        Dim ctl As New GSSF_Graph_Controller(25, GRF_ConstValues.RES_SD, True, True, False, Point.Empty, paint, 0, 255)
        Dim s1 As New Sample, s2 As New Sample

        Assert.Equal(0, ctl.SampleCallback(s1))
        Assert.Equal(0, ctl.SampleCallback(s2))

        Assert.Equal(720 * 576 * 4, s2.Length)
        ' Times are in DirectShow's 100 ns units, so 400000 is 40 ms. The second sample therefore
        ' spans frame 1, from 40 ms to 80 ms.
        Assert.Equal(400000, s2.T0)
        Assert.Equal(800000, s2.T1)
        ' Byte offset 4 * (720 * 300 + 360) is the pixel at x 360 on row 300; reading red there
        ' shows the painted bitmap was copied into the buffer.
        Assert.Equal(Color.Red.ToArgb(), Runtime.InteropServices.Marshal.ReadInt32(s2.Buf, 4 * (720 * 300 + 360)))
        Runtime.InteropServices.Marshal.FreeHGlobal(s1.Buf) : Runtime.InteropServices.Marshal.FreeHGlobal(s2.Buf)
    End Sub

    <Fact>
    Public Sub Clip_ShowsVideoFrameUntilComplete()
        ' A 5-frame AVI at 40 ms a frame: only its RIFF/avih header is read.
        Dim avi(55) As Byte
        ' The fields sit at their RIFF AVI offsets: microseconds per frame at 32 and total frames
        ' at 48, giving 5 × 40 ms = 200 ms of clip.
        Text.Encoding.ASCII.GetBytes("RIFF").CopyTo(avi, 0) : Text.Encoding.ASCII.GetBytes("AVI LIST").CopyTo(avi, 8)
        Text.Encoding.ASCII.GetBytes("hdrlavih").CopyTo(avi, 20)
        BitConverter.GetBytes(40000).CopyTo(avi, 32) : BitConverter.GetBytes(5).CopyTo(avi, 48)
        Dim path = Temp("clip.avi")
        IO.File.WriteAllBytes(path, avi)
        Dim scene As New Grf_Scene(25, New Size(320, 240), IO.Path.GetTempPath())
        Dim frame As New Bitmap(320, 240, PixelFormat.Format32bppArgb)

        Assert.True(scene.playVideo(path, New IntPtr(1), New Size(320, 240)))
        Using g = Graphics.FromImage(frame)
            scene.TickEvent(g, frame.Size)
        End Using
        ' After the first tick, the centre of the frame is opaque black.
        Assert.Equal(Color.Black.ToArgb(), frame.GetPixel(160, 120).ToArgb())
        ' 400 ms is twice the 200 ms clip, so playback has ended by then.
        Threading.Thread.Sleep(400)
        Assert.True(scene.isVideoComplete())
        Assert.False(scene.isVideoPlaying)
        IO.File.Delete(path)
    End Sub

    <Fact>
    Public Sub Clip_PlayedAgain_StopsThePreviousPlayer()
        Dim path = Temp("clip.mpg")
        ' 64 zero bytes make a file that exists but holds no real video.
        IO.File.WriteAllBytes(path, New Byte(63) {})
        Dim scene As New Grf_Scene(25, New Size(320, 240), IO.Path.GetTempPath())
        scene.playVideo(path, New IntPtr(1), New Size(320, 240))
        Dim first = scene.Vmr9Player

        Assert.True(scene.playVideo(path, New IntPtr(1), New Size(320, 240)))
        ' Playing again must stop the first player before it is replaced.
        Assert.False(first.IsStarted)
        scene.StopVideo()
        IO.File.Delete(path)
    End Sub

End Class

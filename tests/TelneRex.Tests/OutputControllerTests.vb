' Runs with MONO_IOMAP=all (the controller adds "png\720576\" to the template folder).
Public Class OutputControllerTests
    ''' <summary>
    ''' Output size for every controller built here, and the size of the bitmaps Frame paints into.
    ''' </summary>
    Private Shared ReadOnly SD As New Size(720, 576)

    ' As MainForm_Load creates it with the default settings, on the repository's templates.
    Private Shared Function NewController() As RALNEVO_OUTPUT_Controller
        ' Walks up from the test binaries' folder to the first ancestor holding a templates
        ' folder; if there is none, Parent reaches Nothing past the root and the loop throws.
        Dim dir = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not IO.Directory.Exists(IO.Path.Combine(dir.FullName, "templates"))
            dir = dir.Parent
        End While
        Return New RALNEVO_OUTPUT_Controller(SD, 25, IO.Path.Combine(dir.FullName, "templates"), 0, False, True, False, New Point(0, 0), 0, 255, 0, SD, False)
    End Function

    Private Shared Function StartList(n As Integer) As Dictionary(Of String, SubstDataElement)
        Dim d As New Dictionary(Of String, SubstDataElement)
        d("@@GARA.") = New SubstDataElement("100 m")
        For i = 1 To n
            d("@@O." & i) = New SubstDataElement(CStr(i))
            d("@@N." & i) = New SubstDataElement("Atleta " & i)
        Next
        d("@@GRD_MAXROWS.") = New SubstDataElement(CStr(n))
        Return d
    End Function

    ' Texts a layer shows, grid rows of the current page included.
    Private Shared Function Shown(l As Grf_Item) As List(Of String)
        ' A grid's rows count only on the current page and only if they hold data. Row r stands
        ' for data row m_Curr_Page * m_Rows + r, so with 8 rows a page and 11 data rows, page 1
        ' shows rows 0 to 2 (data rows 8 to 10).
        Dim res As New List(Of String)
        For Each itm In l.m_Grf_Items
            ' An invisible item is skipped together with everything under it, because the
            ' recursion below is skipped too.
            If Not itm.item.IsVisible Then Continue For
            If TypeOf itm.item Is Grf_Text Then res.Add(CType(itm.item, Grf_Text).text)
            Dim grd = TryCast(itm.item, Grf_GridRows_Base)
            If grd IsNot Nothing Then
                For r = 0 To grd.m_Rows - 1
                    If grd.m_Curr_Page * grd.m_Rows + r < grd.m_DataRows Then res.AddRange(Shown(grd.m_RowItems(r)))
                Next
            End If
            res.AddRange(Shown(itm.item))
        Next
        Return res
    End Function

    Private Shared Function Frame(c As RALNEVO_OUTPUT_Controller, highSpeed As Boolean) As Bitmap
        ' A fresh ARGB bitmap is fully transparent, so alpha above zero means the tick painted
        ' there; the caller disposes the bitmap.
        Dim b As New Bitmap(SD.Width, SD.Height, Imaging.PixelFormat.Format32bppArgb)
        Using g = Graphics.FromImage(b)
            c.TickPaint(g, SD, highSpeed, SD)
        End Using
        Return b
    End Function

    <Fact>
    Public Sub StartList_names_land_on_main_layer_and_frame_is_painted()
        Dim c = NewController()
        c.DisplayData("", "Ordini01", StartList(11), True)
        Dim main = c.m_Scene_Manager.layers(common.Layer_Controllers.Main)
        Assert.Contains("Atleta 1", Shown(main))
        Assert.Contains("Atleta 8", Shown(main))
        Dim b = Frame(c, False)
        ' It is enough for any one of 20 points to be painted, taken along y = 160 from x = 100 in
        ' steps of 25 up to x = 575.
        Assert.True(Enumerable.Range(0, 20).Any(Function(i) b.GetPixel(100 + i * 25, 160).A > 0))
    End Sub

    <Fact>
    Public Sub Page_Next_shows_second_page()
        Dim c = NewController()
        c.DisplayData("", "Ordini04x", StartList(11), True)   ' found by its file name
        c.Page_Next("GRID", "NEXT")
        Dim txt = Shown(c.m_Scene_Manager.layers(common.Layer_Controllers.Main))
        Assert.Contains("Atleta 9", txt)
        Assert.Contains("Atleta 11", txt)
        ' DoesNotContain on a list compares whole entries, so Atleta 10 and Atleta 11 don't count
        ' as Atleta 1.
        Assert.DoesNotContain("Atleta 1", txt)
    End Sub

    <Fact>
    Public Sub Text_key_shows_its_text()
        Dim c = NewController()
        c.DoDisplayTasti(New Tasto(1, "Benvenuti allo stadio", Tasto.TipiTasto.Text, Tasto.stdTemplate.template_middle, ""))
        Dim gen = c.m_Scene_Manager.layers(common.Layer_Controllers.Generic)
        Assert.Contains("Benvenuti allo stadio", Shown(gen))
        Assert.True(gen.isPaintEnabled)
    End Sub

    <Fact>
    Public Sub Hide_by_group_hides_only_that_group()
        Dim c = NewController()
        c.DisplayData("", "Ordini01", StartList(3), True)
        Dim d As New Dictionary(Of String, SubstDataElement) From {{"@@CNOME_COGNOME.", New SubstDataElement("Mario Rossi")}}
        c.DisplayData("", "Dettaglio_Atleta", d, True)
        ' Hiding the SOTTOPANCIA group must leave no visible text on Lower while Main still shows
        ' the start list.
        c.Hide_layersByGrp("SOTTOPANCIA")
        Assert.Empty(Shown(c.m_Scene_Manager.layers(common.Layer_Controllers.Lower)))
        Assert.Contains("Atleta 3", Shown(c.m_Scene_Manager.layers(common.Layer_Controllers.Main)))
    End Sub

    <Fact>
    Public Sub Lap_from_timing_reaches_clock_layer()
        Dim c = NewController()
        c.Cron_Link("TIMER", "")
        c.setItemToDisplay(True, True, True, False, "Finale", "Giro ", False, False)
        c.Cron_Start("001", 10000, New String() {}, 400)
        Dim cron = c.m_Scene_Manager.layers(common.Layer_Controllers.Crono)
        Dim until = Date.Now.AddSeconds(20)
        ' The loop ends at the first clock item or after 20 s; a timeout shows up as the assertion
        ' below failing.
        While cron.m_Grf_Items.Count = 0 AndAlso Date.Now < until   ' the timer source laps after 10 s
            Frame(c, True).Dispose()
            Threading.Thread.Sleep(20)
        End While
        ' The timer is disposed before asserting, so it is stopped even when an assertion throws.
        c.Cron_Dispose()
        Assert.Contains("Giro 1", Shown(cron))   ' label and lap number
        Assert.True(cron.isPaintEnabled)
    End Sub

    <Fact>
    Public Sub Clock_events_and_reset_without_the_clock_items()
        Dim c = NewController()
        c.Cron_Link("TIMER", "")
        c.setItemToDisplay(True, True, True, False, "Finale", "Giro ", False, False)
        c.Cron_Ctl_T = Nothing   ' a clock item without txt_Cron, as Cron_Link allows
        c.Reset_Cron()
        c.Cron_Ctl_B = Nothing   ' a CRON layer without ctl_Cron01
        ' Cron_Data_Received is non-public, so reflection feeds the lap, passage and stop events
        ' straight in without a timing source.
        Dim received = GetType(RALNEVO_OUTPUT_Controller).GetMethod("Cron_Data_Received", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each e In {Cron_InfoData.eventTypeEnum.giro_Event, Cron_InfoData.eventTypeEnum.passaggio_Event, Cron_InfoData.eventTypeEnum.stp_event}
            received.Invoke(c, {New Cron_InfoData(e, "1:00.0", "", "", "", "1", "400")})
        Next
        Assert.True(c.Cron.isFinaleShowed)   ' the stop went through
        c.Cron_Dispose()
    End Sub

    <Fact>
    Public Sub Clock_layer_away_from_the_origin_is_drawn_whole_on_a_larger_output()
        Dim c = NewController()
        c.Cron_Link("TIMER", "")
        c.Cron_Start("001", 10000, New String() {}, 400)
        ' layer_Cron is a private field; it is read by reflection so the test can move and resize
        ' the clock layer.
        Dim layer = CType(GetType(RALNEVO_OUTPUT_Controller).GetField("layer_Cron", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c), Grf_Layer)
        layer.m_RelativePosition = New Point(500, 0)
        layer.Size = New Size(300, 100)
        c.Cron_Ctl_B.m_RelativePosition = Point.Empty   ' the clock at the layer's corner, 140x40
        Using b As New Bitmap(1440, 1152), g = Graphics.FromImage(b)
            ' The 1440x1152 target is twice SD on each axis, so everything scales by 2. The
            ' clock's centre sits at x 500 + 140 / 2 = 570 and y 40 / 2 = 20, so it lands at
            ' (1140, 40).
            c.process_Cron(g, SD, b.Size)
            c.Cron_Dispose()
            Assert.True(b.GetPixel(1140, 40).A > 0)   ' its centre, at twice its place
        End Using
    End Sub
End Class

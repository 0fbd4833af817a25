Imports L = commonObj.common.Layer_Controllers
Imports System.Drawing

''' <summary>What goes off air and what pages on the output window.</summary>
Public Class OutputSceneTests
    ReadOnly f As MainForm = G5.Main()

    <Fact> Sub Records_go_off_air_at_the_next_page_and_at_clear()
        Sigma_G5.My.Settings.IsDBSigmaNoRecords = False ' records kept in the sample's sigmarecord
        f.load_OpzioniRecord() : f.load_OfficialRecordsObj()
        Try
            G5.CloseTabs()
            Dim t = CType(G5.Open("100 M U"), TabGaraBase)
            G5.Press(t.Ck_RK)
            Assert.Contains("9.99", G5.Shown(L.REK))
            ' Sending a result page takes the records overlay off.
            G5.Press(t.b_Gara_Risultato)
            Assert.Equal("", G5.Shown(L.REK))
            G5.Press(t.Ck_RK)
            ' Clearing the video also takes the records overlay off.
            f.ClearVideo.PerformClick()
            Assert.Equal("", G5.Shown(L.REK))
        Finally
            Sigma_G5.My.Settings.IsDBSigmaNoRecords = True
            G5.CloseTabs()
        End Try
    End Sub

    <Fact> Sub Big_clock_goes_off_air_when_unchecked()
        Dim c = CType(G5.Open("100 M U"), TGCorsa)
        G5.Press(c.Start_Cronometro)
        ' The big clock's visibility follows the check box both ways.
        f.CK_MostraBIGCron.Checked = True
        Assert.True(f.sigma_Controller.Cron_Ctl_B.IsVisible)
        f.CK_MostraBIGCron.Checked = False
        Assert.False(f.sigma_Controller.Cron_Ctl_B.IsVisible)
        G5.CloseTabs()
    End Sub

    <Fact> Sub Lower_third_key_unchecked_by_a_page_leaves_no_text()
        f.Prm_Tasti.tasti(2) = New commonObj.Tasto(2, "Sottopancia di prova", commonObj.Tasto.TipiTasto.Text, commonObj.Tasto.stdTemplate.template_Sottopancia, "")
        G5.Press(f.CK_Free02)
        Assert.Contains("Sottopancia di prova", G5.Shown())
        G5.Press(f.b_MANIFESTAZIONE_Presentazione) ' same button group: the key goes off
        Assert.False(f.CK_Free02.Checked)
        Assert.DoesNotContain("Sottopancia di prova", G5.Shown())
    End Sub

    ''' <summary>The text box of TEXT_MIDDLE in a frame of the output scene.</summary>
    Function TextBox() As String
        ' Paints one frame at 720x576 and crops the box at 70,206, 580x132. The crop is returned
        ' as base64 PNG, so two frames can be compared as strings.
        Using b As New Bitmap(720, 576), g = Graphics.FromImage(b), m As New IO.MemoryStream
            f.sigma_Controller.TickPaint(g, b.Size, False, b.Size)
            b.Clone(New Rectangle(70, 206, 580, 132), b.PixelFormat).Save(m, Imaging.ImageFormat.Png)
            Return Convert.ToBase64String(m.ToArray)
        End Using
    End Function

    <Fact> Sub Long_text_turns_its_pages_with_next_and_prev()
        f.ClearVideo.PerformClick()
        f.CK_Show_Immediate.Checked = False
        f.cmb_TemplateName_Immediate.SelectedIndex = 1 ' Centrale
        ' 120 words are more than one box can hold, so the text has further pages.
        f.Text_Immediate.Text = String.Join(" ", Enumerable.Range(1, 120).Select(Function(i) "parola" & i))
        f.CK_Show_Immediate.Checked = True
        Dim first = TextBox()
        ' Next must change the box, and Previous must bring back the identical first page.
        f.btn_text_next.PerformClick()
        Assert.NotEqual(first, TextBox())
        f.btn_Text_Prec.PerformClick()
        Assert.Equal(first, TextBox())
        f.Button1.PerformClick()
    End Sub

    <Fact> Sub Text_key_draws_its_text_over_its_image()
        Dim img = IO.Path.Combine(IO.Path.GetTempPath(), "g5_key_image.png")
        Using b As New Bitmap(600, 150), g = Graphics.FromImage(b)
            g.Clear(Color.Red) : b.Save(img, Imaging.ImageFormat.Png)
        End Using
        For Each caption In {"Testo su immagine", ""} ' with no text the picture shows whole
            f.Prm_Tasti.tasti(3) = New commonObj.Tasto(3, caption, commonObj.Tasto.TipiTasto.TestoBackGround, commonObj.Tasto.stdTemplate.template_middle, img)
            G5.Press(f.CK_Free03)
            Using b As New Bitmap(720, 576), g = Graphics.FromImage(b)
                f.sigma_Controller.TickPaint(g, b.Size, False, b.Size)
                ' Collects the distinct colours inside the same box.
                Dim box = (From x In Enumerable.Range(70, 580) From y In Enumerable.Range(206, 132) Select b.GetPixel(x, y).ToArgb()).Distinct().ToArray()
                Assert.Contains(Color.Red.ToArgb(), box)
                ' With a caption there must be colours besides red. With no caption the box must
                ' be red only.
                Assert.Equal(caption = "", box.Length = 1)
            End Using
        Next
        f.CK_Free03.Checked = False
    End Sub

    <Fact> Sub Smaller_output_window_shows_the_whole_scene_scaled()
        Dim w = f.VideoWin.Layer1, old = w.Bounds
        Dim x As New opzioniVideoWindow
        x.Show(f)
        x.Txt_W.Text = "360" : x.Txt_H.Text = "288"
        x.btn_Muovi.PerformClick()
        x.Close()
        Try
            ' About a second of message pumping lets the resize to 360x288 take effect.
            For i = 1 To 40
                Application.DoEvents() : Threading.Thread.Sleep(25)
            Next
            ' The painted image must match the smaller client area.
            Assert.Equal(w.ClientSize, w.BackgroundImage.Size)
        Finally
            ' The window's old bounds are restored even if the assert fails.
            f.VideoWin.SetPosition(old.Top, old.Left, old.Height, old.Width)
        End Try
    End Sub
End Class

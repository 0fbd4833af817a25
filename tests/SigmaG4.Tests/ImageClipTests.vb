''' <summary>Icons, images and clips under Mono.</summary>
Public Class ImageClipTests

    <Fact>
    Public Sub Picture_video_and_HTML_keys_get_their_icons_and_the_clock_its_image()
        Dim f = G4.Main()
        Dim r = G4.Run(Function()
                           ' Keys 6 to 8 are saved to the keys file before loadTastiProgrammabili,
                           ' so the reload reads these entries. The picture key keeps its path as
                           ' given, while the video and HTML keys show only the file name, each
                           ' with an icon.
                           f.Prm_Tasti.tasti(6) = Prm_OpzioniTastiTestoLibero.Tasto.Create_PictureParm(6, "/img/logo.png", 1) ' as this machine's file dialog gives it
                           f.Prm_Tasti.tasti(7) = Prm_OpzioniTastiTestoLibero.Tasto.Create_VideoParm(7, "C:\avi\gara.avi")
                           f.Prm_Tasti.tasti(8) = Prm_OpzioniTastiTestoLibero.Tasto.Create_Html(8, "C:\html\pagina.htm")
                           g_Serializer.Serialize(MainForm.PRM_TASTI_FILENAME, f.Prm_Tasti)
                           G4.Invoke(f, "loadTastiProgrammabili") ' as at the start and after the keys dialog
                           ' A clock image set as the code joins paths (<templates>\..\images).
                           Dim s = Sigma_G4.My.MySettings.Default, old = s.Cron_ImagePath
                           ' The clock label must keep this path exactly as set, backslashes and
                           ' ".." included. The old setting is put back so later tests see it.
                           s.Cron_ImagePath = G4.Tpl & "\..\images\cron.gif"
                           f.VideoWin.Layer3.setCron()
                           s.Cron_ImagePath = old
                           Return {f.CK_Free06, f.CK_Free07, f.CK_Free08}.Select(Function(c) c.Text & If(c.Image Is Nothing, "", "+icon")).
                               Append(f.VideoWin.Layer3.lbl_Cron.imgPath).ToArray()
                       End Function)
        Assert.Equal({"/img/logo.png+icon", "gara.avi+icon", "pagina.htm+icon", G4.Tpl & "\..\images\cron.gif"}, r)
    End Sub

    <Fact>
    Public Sub A_video_key_plays_its_clip_on_layer_1_and_stops_at_its_end()
        Dim f = G4.Main()
        ' A 5-frame AVI at 40 ms a frame: the stand-in reads its RIFF/avih header.
        Dim avi(55) As Byte
        Text.Encoding.ASCII.GetBytes("RIFF").CopyTo(avi, 0) : Text.Encoding.ASCII.GetBytes("AVI LIST").CopyTo(avi, 8)
        Text.Encoding.ASCII.GetBytes("hdrlavih").CopyTo(avi, 20)
        BitConverter.GetBytes(40000).CopyTo(avi, 32) : BitConverter.GetBytes(5).CopyTo(avi, 48)
        ' A fresh name for each run keeps clips apart, and the file is deleted at the end.
        Dim clip = Path.Combine(Path.GetTempPath(), "g4clip_" & Guid.NewGuid().ToString("N") & ".avi")
        File.WriteAllBytes(clip, avi)
        Dim layer1 = G4.Run(Function()
                                f.Prm_Tasti.tasti(9) = Prm_OpzioniTastiTestoLibero.Tasto.Create_VideoParm(9, clip)
                                f.CK_Free09.Tag = 9
                                f.CK_Free09.Checked = False
                                ' Tag 9 ties the box to key 9. Unchecking first makes the check a
                                ' real change, so CheckedChanged fires even if an earlier run left
                                ' the key on.
                                f.CK_Free09.Checked = True
                                Return f.VideoWin.Layer1
                            End Function)
        Assert.True(G4.Run(Function() layer1.Visible))
        Threading.Thread.Sleep(300)
        ' Seven ticks get through the five frames and reach the graph's events, by which point the
        ' clip has ended.
        For i = 1 To 7 ' the layer's timer: a frame each tick, the graph's events every seventh
            G4.Run(Sub() G4.Invoke(layer1, "Timer1_Tick", layer1, EventArgs.Empty))
        Next
        Dim frame = G4.Run(Function() CType(layer1.BackgroundImage, Bitmap))
        Assert.Equal(Color.Black.ToArgb(), G4.Run(Function() frame.GetPixel(frame.Width \ 2, frame.Height \ 2).ToArgb())) ' the stand-in's frame
        ' Once the clip ends the layer is hidden, and the key is unchecked so later tests start
        ' with it off.
        Assert.False(G4.Run(Function() layer1.Visible))
        G4.Run(Sub() f.CK_Free09.Checked = False)
        File.Delete(clip)
    End Sub
End Class

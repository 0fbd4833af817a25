Imports System.Drawing
Imports L = commonObj.common.Layer_Controllers

''' <summary>Own pictures and clips on the output window.</summary>
Public Class ImageClipTests
    ReadOnly f As MainForm = G5.Main()

    ''' <summary>A frame of the output scene, as the output window paints it.</summary>
    Function Frame() As Bitmap
        Dim b As New Bitmap(720, 576)
        Using g = Graphics.FromImage(b)
            For i = 1 To 10 : f.sigma_Controller.Emulator_Tick(g) : Next
        End Using
        Return b
    End Function

    <Fact> Sub Photo_finish_and_a_picture_key_show_the_own_image()
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "g5pf_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Using red As New Bitmap(40, 40), g = Graphics.FromImage(red)
            g.Clear(Color.Red)
            red.Save(IO.Path.Combine(dir, "001-1-01.jpg"), Imaging.ImageFormat.Jpeg)
            red.Save(IO.Path.Combine(dir, "key.png"), Imaging.ImageFormat.Png)
        End Using
        Sigma_G5.My.Settings.PhotoFinishPath = dir ' as the photo-finish options' folder dialog gives it
        Try
            Dim t = CType(G5.Open("100 M U"), TG_BaseCron)
            t.Lst_Turni.SelectedIndex = 0
            G5.Press(t.ck_PhotoFinish) ' <dir>\001-1-01.jpg, in the template's 300x300 box at 60,140
            Dim px = Frame().GetPixel(210, 290)
            Assert.True(px.R > 200 AndAlso px.G < 60, px.ToString())
            t.ck_PhotoFinish.Checked = False
            f.Prm_Tasti.tasti(2) = New commonObj.Tasto(2, "", commonObj.Tasto.TipiTasto.Image, commonObj.Tasto.stdTemplate.template_middle, IO.Path.Combine(dir, "key.png"))
            g_Serializer.Serialize(MainForm.PRM_TASTI_FILENAME, f.Prm_Tasti)
            f.loadTastiProgrammabili()
            G5.Press(f.CK_Free02) ' a full path as the key dialog gives it; the template's image box is at 60,200
            px = Frame().GetPixel(360, 275)
            Assert.True(px.R > 200 AndAlso px.G < 60, px.ToString())
            f.CK_Free02.Checked = False
        Finally
            Sigma_G5.My.Settings.PhotoFinishPath = ""
            IO.Directory.Delete(dir, True)
            G5.CloseTabs()
        End Try
    End Sub

    <Fact> Sub Missing_race_clip_gives_the_scene_back()
        Dim t = CType(G5.Open("100 M U"), TabGaraBase)
        G5.Press(t.b_Gara_A) ' <templates>/../avi/03.avi (the race's federation code): not there
        Frame()
        Assert.False(f.sigma_Controller.isvideoPlaying)
        t.b_Gara_A.Checked = False
        G5.CloseTabs()
    End Sub
End Class

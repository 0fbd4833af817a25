''' <summary>
''' Provides the race tab that drives the chronometer and shows photo-finish images for the selected
''' event. Each checkbox handler first reports the change to ControlCheckedDelegate with a group tag
''' ("Crono" or "Centrale") and then acts through MainForm. Checking Start_Cronometro starts the
''' chronometer for the current race, turns on the record layer when recording is enabled, and
''' labels the race; unchecking it stops the chronometer. The photo-finish handler builds a file
''' name from the event selected in Lst_Turni and displays the image only if that file can be
''' opened. Disposing the tab also stops the chronometer.
''' </summary>
Public Class TG_BaseCron
    Inherits TabGaraBase
    Public Sub New(ByVal pManifestazione As Manifestazione, _
            ByVal pGaraID As String, _
            ByVal pTipoGara As String, _
            ByVal pControlcheckedDelegate As Interfaces.ControlChecked, _
            ByVal isinmultipla As Boolean)

        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate, isinmultipla)
        'Questa chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Protected Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Private Sub Start_Cronometro_CheckedChanged(sender As Object, e As EventArgs) Handles Start_Cronometro.CheckedChanged
        ControlCheckedDelegate(sender, "Crono")
        'scrivere sul file di comando
        If Start_Cronometro.Checked Then
            MainForm.Cron_Start(gara)
            'avviare la registrazione
            If (MainForm.sigma_Controller.Cron IsNot Nothing) Then
                If MainForm.Prm_Record.IsRecordEnabled Then
                    MainForm.sigma_Controller.Set_Layer_Records(True, gara._RK, MainForm.Prm_Record)
                End If
                MainForm.lb_CronGara.Text = gara.IntBreve
            End If

        Else
            MainForm.Cron_Stop()

        End If

    End Sub

    Private Sub ck_PhotoFinish_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ck_PhotoFinish.CheckedChanged

        Dim IdEvento = CType(Lst_Turni.SelectedItem, IndiceEvento)
        Dim FilePhotoFinish As String = ""
        Dim cgara As Integer = 0
        ' With a numeric GaraID, the race number is zero-padded to three digits. For example,
        ' GaraID "7", FaseID "2" and EventoID "3" give "007-2-03.jpg".
        If IdEvento IsNot Nothing AndAlso Integer.TryParse(IdEvento.GaraID, cgara) Then
            FilePhotoFinish = cgara.ToString("000") & "-" & Val(IdEvento.FaseID).ToString("0").Trim & "-" & Val(IdEvento.EventoID).ToString("00") & ".jpg"
        ElseIf IdEvento IsNot Nothing Then
            ' A non-numeric GaraID is used verbatim. The phase and event parts are still formatted
            ' as numbers.
            FilePhotoFinish = IdEvento.GaraID & "-" & Val(IdEvento.FaseID).ToString("0").Trim & "-" & Val(IdEvento.EventoID).ToString("00") & ".jpg"
        End If


        Dim BasePath As String = My.Settings.PhotoFinishPath
        Dim IdEv = CType(Lst_Turni.SelectedItem, IndiceEvento)
        ControlCheckedDelegate(sender, "Centrale")
        If ck_PhotoFinish.Checked AndAlso IdEv IsNot Nothing Then
            ' Adds the separator so that PhotoFinishPath works with or without a trailing
            ' backslash.
            If Not BasePath.EndsWith("\") Then BasePath &= "\"
            BasePath &= FilePhotoFinish
            Try
                ' Opening and immediately closing the file checks that it exists and is readable.
                ' Any failure is caught by the empty Catch, so nothing is displayed and no error
                ' is shown.
                IO.File.OpenRead(BasePath).Close()
                MainForm.DisplayDataMan.DisplayPhotoFinish(BasePath, "PhotoFinish", IdEv)
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub TG_BaseCron_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        MainForm.Cron_Stop()
    End Sub

End Class

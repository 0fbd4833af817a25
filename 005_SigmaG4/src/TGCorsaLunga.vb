''' <summary>
''' Shows a long race's participants in a grid and owns a timing connection that a checkbox starts
''' and stops. The connection is created with the tab and started with the race's code, distance,
''' passes and outdoor track length. It is stopped when the box is unchecked and again during
''' disposal. Athlete detail opens through the main form's HTML manager with its own template.
''' </summary>
Public Class TGCorsaLunga
    Inherits TabGaraBase

    ''' <summary>
    ''' Built with each tab instance. Incoming data is routed to Cron_Data_Received, and provider
    ''' settings come from My.Settings.
    ''' </summary>
    Private CR As New Crono.Cronometraggio("", AddressOf Cron_Data_Received, My.Settings.Cron_ProviderSettings, False)

    Private Sub Display_Cron_CheckedChanged(sender As Object, e As EventArgs) Handles Display_Cron.CheckedChanged
        If Me.Display_Cron.Checked Then
            CR.Cron_Start(Me.gara.Codice, Me.gara.GaraDistanza, Me.gara.CorsePassArray, Crono.Cronometraggio.k_LunghezzaPista_OutDoor)
        Else
            CR.Cron_Stop()
        End If
    End Sub
    Private Sub Cron_Data_Received(CronDataBff As commonObj.Cron_InfoData)
    End Sub
    ''' <summary>
    ''' Setting CR to Nothing after stopping means a second disposal skips the stop. An exception
    ''' raised while stopping is caught, so disposal goes on.
    ''' </summary>
    Protected Overrides Sub DisposeMe(ByVal Disposing As Boolean)
        If CR IsNot Nothing Then
            Try
                CR.Cron_Stop()
                CR = Nothing
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal HtmlDisplayManagerDelegate As Interfaces.DisplayHtml, ByVal pTipoGara As String,
                   ByVal pControlcheckedDelegate As Interfaces.ControlChecked, ByVal isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, HtmlDisplayManagerDelegate, pTipoGara, pControlcheckedDelegate, isinmultipla)

        Me.InitializeComponent()
        ' Aggiunta istruzioni di inizializzazione dopo la chiamata a InitializeComponent()

    End Sub

    Protected Overrides Sub RefreshGrid(s As SingoloEvento)
        Me.Grd_Atleti.Rows.Clear()
        For Each P As Partecipante_gara In s.Partecipanti
            Dim a As Atleta_Gara = P
            ' The columns match the other race grids, but the name has no record marker and
            ' Classifica is used for every race type.
            Me.Grd_Atleti.Rows.Add(a.PettoraleGara, a.PosizioneTurno.PadLeft(2), a.AtletiNominativo, a.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(a.TipoCL, a.Prestazione.prestazione), a.Classifica.PadLeft(2))
        Next

    End Sub

    Protected Overrides Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
        MainForm.DisplayHtmlDataMan.Partecipante_DettaglioRisultati_Corsa(Me._Manifestazione, "Partecipante_Risultati_Corsa.htm", Pettorale, EventoID)

    End Sub

End Class

''' <summary>
''' Fills the athlete grid and opens per-athlete results on top of TG_BasePedana. RefreshGrid clears
''' Grd_Atleti and then adds one row for each Atleta_Gara of the given SingoloEvento. Each row holds
''' the bib, the turn position and ranking left-padded to two characters, the name, the short club
''' name, and the text chosen by Gara.displayTipoClOrPrestazione from the classification type and
''' performance. Detail requests go to DisplayDataMan with the "Risultati_Atleta_Alto" template.
''' </summary>
Public Class TGAlto
    Inherits TG_BasePedana

    Private Sub New()
        MyBase.New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub


#Region "Form Creation"
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal pTipoGara As String, ByVal pControlcheckedDelegate As Interfaces.ControlChecked, ByVal isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate, isinmultipla)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

#End Region

    Protected Overrides Sub RefreshGrid(ByVal s As SingoloEvento)
        Grd_Atleti.Rows.Clear()

        For Each pB As Atleta_Gara In s.Partecipanti
            Grd_Atleti.Rows.Add(pB.PettoraleGara, pB.PosizioneTurno.PadLeft(2), pB.AtletiNominativo, pB.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(pB.TipoCL, pB.Prestazione.prestazione), pB.Classifica.PadLeft(2))
        Next
    End Sub

    Protected Overrides Sub Partecipante_Prestazioni(ByVal Pettorale As String, ByVal EventoID As IndiceEvento)
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Alto(_Manifestazione, "Risultati_Atleta_Alto", Pettorale, EventoID)
    End Sub
End Class

''' <summary>
''' Adapts TG_BaseCron to team entries. RefreshGrid clears Grd_Atleti and adds one row for each
''' Partecipante_gara. Each row holds the race identifier, the turn position without padding, the
''' full and short club names, the classification or performance text from
''' Gara.displayTipoClOrPrestazione, and the ranking padded to two characters. The classification,
''' podium and start-order templates are replaced by fixed "04x" names. Detail requests go to
''' Partecipante_DettaglioRisultati_Staffetta with the "Risultati_Atleta_Corsa" template.
''' </summary>
Public Class TGStaffetta
    Inherits TG_BaseCron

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
        For Each pB As Partecipante_gara In s.Partecipanti
            Grd_Atleti.Rows.Add(pB.identificativoGara, pB.PosizioneTurno, pB.SocDescrizione, pB.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(pB.TipoCL, pB.Prestazione.prestazione), pB.Classifica.PadLeft(2))
        Next
    End Sub

    Protected Overrides Function GetTemplateFile_Classifica() As String
        Return "risultati04x"
    End Function
    Protected Overrides Function GetTemplateFile_Podio() As String
        Return "Podio04x"
    End Function
    Protected Overrides Function GetTemplateFile_OrdinePartenza() As String
        Return "Ordini04x"
    End Function
    Protected Overrides Sub Partecipante_Prestazioni(ByVal Pettorale As String, ByVal EventoID As IndiceEvento)
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Staffetta(_Manifestazione, "Risultati_Atleta_Corsa", Pettorale, EventoID)
    End Sub
End Class

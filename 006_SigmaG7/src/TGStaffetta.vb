' Fills the athletes grid for a team competition on a TG_BaseCron tab, with one row per
' Partecipante_gara. The row shows the team identifier and the full society description where
' other tabs show the bib and athlete name. It also overrides the ranking, podium and
' starting-order template names; names ending in L are the large variants.
Imports commonObj

Public Class TGStaffetta
    Inherits TG_BaseCron


#Region " Codice generato da Progettazione Windows Form "

    Private Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()

    End Sub
    Public Sub New(pManifestazione As Manifestazione, pGaraID As String, pTipoGaraE As Gara.TipoGaraEnum, pControlcheckedDelegate As commonObj.Interfaces.ControlChecked, isinmultipla As Boolean)
        MyBase.new(pManifestazione, pGaraID, pTipoGaraE, pControlcheckedDelegate, isinmultipla)
        InitializeComponent()
    End Sub

#End Region
    Protected Overrides Sub RefreshGrid(s As SingoloEvento)
        Grd_Atleti.Rows.Clear()

        For Each o As Partecipante_gara In s.Partecipanti
            ' Unlike the other tabs, PosizioneTurno is added without padding.
            Grd_Atleti.Rows.Add(o.identificativoGara, o.PosizioneTurno, o.SocDescrizione, o.SocDescrizioneAbbreviata, Gara.DisplayTipoClOrPrestazione(o.TipoCL, o.Prestazione.prestazione, DisplayDataManager.Get_Default_Language), o.Classifica.PadLeft(2))
        Next

    End Sub
    Protected Overrides Function GetTemplateFile_Classifica(ByVal isLarge As Boolean) As String
        ' IIf returns Object, and the result is converted to String on return. For example,
        ' isLarge True gives "risultati04xL".
        Return IIf(isLarge, "risultati04xL", "risultati04x")
    End Function
    Protected Overrides Function GetTemplateFile_Podio() As String
        Return "Podio04x"
    End Function

    Protected Overrides Function GetTemplateFile_OrdinePartenza(ByVal isLarge As Boolean) As String
        Return IIf(isLarge, "Ordini04xL", "Ordini04x")
    End Function
    Protected Overrides Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
        ' Team detail reuses the "Risultati_Atleta_Corsa" template name.
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Staffetta(_Manifestazione, "Risultati_Atleta_Corsa", Pettorale, EventoID)
    End Sub


End Class

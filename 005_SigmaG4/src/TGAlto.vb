' Fills the athlete grid of a field-event tab with one row per participant, and opens the
' "Risultati_Atleta_Alto.htm" detail page when the base class picks a bib to show. The bib must
' stay in the first column because the base class reads it from there for highlighting.
Partial Public Class TGAlto
    Inherits TG_BasePedana

    Private Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal HtmlDisplayManagerDelegate As Interfaces.DisplayHtml, ByVal pTipoGara As String, ByVal pControlcheckedDelegate As Interfaces.ControlChecked, ByVal isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, HtmlDisplayManagerDelegate, pTipoGara, pControlcheckedDelegate, isinmultipla)
        InitializeComponent()
    End Sub

    Protected Overrides Sub RefreshGrid(s As SingoloEvento)
        Me.Grd_Atleti.Rows.Clear()
        For Each p As Atleta_Gara In s.Partecipanti
            ' Positions and rankings are padded to two characters, so "3" becomes " 3" and lines
            ' up with "12".
            Me.Grd_Atleti.Rows.Add(p.PettoraleGara, p.PosizioneTurno.PadLeft(2), p.AtletiNominativo, p.SocDescrizioneAbbreviata,
                                   Gara.displayTipoClOrPrestazione(p.TipoCL, p.Prestazione.prestazione), p.Classifica.PadLeft(2))
        Next
    End Sub


    Protected Overrides Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
        ' The base class calls this with the next or previous runway bib.
        MainForm.DisplayHtmlDataMan.Partecipante_DettaglioRisultati_Alto(_Manifestazione, "Risultati_Atleta_Alto.htm", Pettorale, EventoID)
    End Sub
End Class

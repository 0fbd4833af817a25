''' <summary>
''' Shows a relay event's teams in a grid and uses the 04x HTML templates for ranking, podium and
''' start order. Each row shows the team identifier and society names in place of an athlete name.
''' Team detail goes through the relay renderer with the running-result template.
''' </summary>
Public Class TGStaffetta
    Inherits TG_BaseCron

    Private Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String,
                       ByVal HtmlDisplayManagerDelegate As Interfaces.DisplayHtml, ByVal pTipoGara As String, ByVal pControlcheckedDelegate As Interfaces.ControlChecked, ByVal isinmultipla As Boolean)


        MyBase.New(pManifestazione, pGaraID, HtmlDisplayManagerDelegate, pTipoGara, pControlcheckedDelegate, isinmultipla)


        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    Protected Overrides Sub RefreshGrid(s As SingoloEvento)
        Me.Grd_Atleti.Rows.Clear()
        For Each p As Partecipante_gara In s.Partecipanti
            ' Rows are built directly from Partecipante_gara with no conversion to Atleta_Gara.
            ' PosizioneTurno is added without padding, unlike the individual grids.
            Me.Grd_Atleti.Rows.Add(p.identificativoGara, p.PosizioneTurno, p.SocDescrizione, p.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(p.TipoCL, p.Prestazione.prestazione), p.classifica.PadLeft(2))
        Next

    End Sub

    Protected Overrides Function GetTemplateFile_Classifica() As String
        Return "risultati04x.htm"
    End Function
    Protected Overrides Function GetTemplateFile_Podio() As String
        Return "Podio04x.htm"
    End Function


    Protected Overrides Function GetTemplateFile_OrdinePartenza() As String
        Return "Ordini04x.htm"
    End Function

    Protected Overrides Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
        MainForm.DisplayHtmlDataMan.Partecipante_DettaglioRisultati_Staffetta(Me._Manifestazione, "Risultati_Atleta_Corsa.htm", Pettorale, EventoID)

    End Sub

End Class

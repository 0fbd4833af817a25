''' <summary>
''' Shows one running event's participants in a grid and opens an athlete's detailed results as
''' HTML, building on the shared TG_BaseCron tab. RefreshGrid rebuilds the grid from a SingoloEvento
''' and picks the ranking column from the race type found through the Manifestazione.
''' Partecipante_Prestazioni passes a bib and an event to the main form's HTML manager.
''' </summary>
Public Class TGCorsa
    Inherits TG_BaseCron

    Private Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The base constructor runs with every argument before InitializeComponent builds this tab's
    ''' controls.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal HtmlDisplayManagerDelegate As Interfaces.DisplayHtml, ByVal pTipoGara As String,
                   ByVal pControlcheckedDelegate As Interfaces.ControlChecked, ByVal isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, HtmlDisplayManagerDelegate, pTipoGara, pControlcheckedDelegate, isinmultipla)

        Me.InitializeComponent()
        ' Aggiunta istruzioni di inizializzazione dopo la chiamata a InitializeComponent()

    End Sub

    Protected Overrides Sub RefreshGrid(s As SingoloEvento)
        Dim Disp_Recordman As String = ""
        ' Rows are cleared first, so each refresh replaces the whole grid, and an event with no
        ' participants leaves it empty.
        Me.Grd_Atleti.Rows.Clear()
        For Each P As Partecipante_gara In s.Partecipanti
            ' Every participant is expected to convert to Atleta_Gara, because the record and
            ' ranking fields are read from that type.
            Dim a As Atleta_Gara = P
            ' Trim makes a record made only of spaces count as none. Any other record puts a
            ' leading asterisk on the name column.
            If a.Record.Trim <> "" Then
                Disp_Recordman = "*"
            Else
                Disp_Recordman = ""
            End If
            If Me._Manifestazione.getgara(s.CodiceGara).isGaraCorsa Then
                If (CType(Me._Manifestazione.getgara(s.CodiceGara), GaraCorsa).isCampestreStrada) Then
                    ' For isCampestreStrada races the classificaf field replaces Classifica. It is
                    ' trimmed before padding, so "7 " becomes " 7", and values of two characters
                    ' or more are left unchanged.
                    Dim Classificaf As String = a.classificaf.Trim
                    Me.Grd_Atleti.Rows.Add(a.PettoraleGara, a.PosizioneTurno.PadLeft(2), Disp_Recordman & a.AtletiNominativo, a.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(a.TipoCL, a.Prestazione.prestazione), Classificaf.PadLeft(2))
                Else
                    Me.Grd_Atleti.Rows.Add(a.PettoraleGara, a.PosizioneTurno.PadLeft(2), Disp_Recordman & a.AtletiNominativo, a.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(a.TipoCL, a.Prestazione.prestazione), a.Classifica.PadLeft(2))
                End If
            Else
                Me.Grd_Atleti.Rows.Add(a.PettoraleGara, a.PosizioneTurno.PadLeft(2), Disp_Recordman & a.AtletiNominativo, a.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(a.TipoCL, a.Prestazione.prestazione), a.Classifica.PadLeft(2))
            End If
        Next

    End Sub

    Protected Overrides Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)

        MainForm.DisplayHtmlDataMan.Partecipante_DettaglioRisultati_Corsa(Me._Manifestazione, "Risultati_Atleta_Corsa.htm", Pettorale, EventoID)

    End Sub

    Private Sub TGCorsa_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub
End Class

''' <summary>
''' Shows a throwing event's participants in a grid, opens an athlete's throw details as HTML, and
''' drives a presentation screen for U3 participants from a checkbox. The checkbox handler reports
''' every change through the control-checked delegate. It renders only while the GaraLancio has at
''' least one U3 participant.
''' </summary>
Public Class TGLancio
    Inherits TG_BasePedana


    Private Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal HtmlDisplayManagerDelegate As Interfaces.DisplayHtml, ByVal pTipoGara As String, ByVal pControlCheckedDelegate As Interfaces.ControlChecked, ByVal isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, HtmlDisplayManagerDelegate, pTipoGara, pControlCheckedDelegate, isinmultipla)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub


    Protected Overrides Sub RefreshGrid(s As SingoloEvento)
        Me.Grd_Atleti.Rows.Clear()
        For Each P As Partecipante_gara In s.Partecipanti
            Dim a As Atleta_Gara = P
            Me.Grd_Atleti.Rows.Add(a.PettoraleGara, a.PosizioneTurno.PadLeft(2), a.AtletiNominativo, a.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(a.TipoCL, a.Prestazione.prestazione), a.Classifica.PadLeft(2))
        Next

    End Sub

    Protected Overrides Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
        MainForm.DisplayHtmlDataMan.Partecipante_DettaglioRisultati_Lancio(Me._Manifestazione, "Risultati_Atleta_Lancio.htm", Pettorale, EventoID)
    End Sub


    Private Sub b_Turno_Presentazione_U3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles b_Turno_Presentazione_U3.CheckedChanged
        ' This call comes before the state check, so the delegate is told about unchecking as well
        ' as checking.
        Me.ControlCheckedDelegate(sender, "Centrale")

        Dim evento As IndiceEvento = Me.Lst_Turni.SelectedItem

        If CType(sender, CheckBox).Checked Then
            ' DirectCast requires gara to be a GaraLancio and throws otherwise.
            Dim listau3 As List(Of Atleta_Gara) = DirectCast(gara, GaraLancio).getu3partecipanti
            If listau3.Count > 0 Then
                MainForm.DisplayHtmlDataMan.Turno_PresentazioneU3(evento, GetTemplateFile_OrdinePartenza, listau3)
            Else
                ' Unchecking raises CheckedChanged again. That second pass calls the delegate with
                ' the box cleared and renders nothing, so an empty U3 list never leaves the box
                ' checked.
                CType(sender, CheckBox).Checked = False
            End If
        End If
    End Sub
End Class

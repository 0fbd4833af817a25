''' <summary>
''' Builds on TG_BasePedana with the same grid filling as the other platform forms, one padded row
''' per Atleta_Gara, and sends detail requests to DisplayDataMan with the "Risultati_Atleta_Lancio"
''' template. The U3 presentation checkbox first reports itself through ControlCheckedDelegate with
''' "Centrale" and reads the IndiceEvento selected in Lst_Turni. When the box is checked, it asks
''' the GaraLancio for its U3 participants and passes a non-empty list to Turno_PresentazioneU3 with
''' the start-order template. With an empty list it unchecks the box instead. That raises
''' CheckedChanged again, so the delegate is called a second time with the box cleared.
''' </summary>
Public Class TGLancio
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
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Lancio(_Manifestazione, "Risultati_Atleta_Lancio", Pettorale, EventoID)
    End Sub

    Private Sub b_Turno_Presentazione_U3_CheckedChanged(sender As Object, e As EventArgs) Handles b_Turno_Presentazione_U3.CheckedChanged
        ControlCheckedDelegate.Invoke(sender, "Centrale")
        Dim IndEvento As IndiceEvento = Lst_Turni.SelectedItem
        If CType(sender, CheckBox).Checked Then
            Dim listofu3part As List(Of Atleta_Gara) = CType(gara, GaraLancio).getu3partecipanti()
            If listofu3part.Count > 0 Then
                MainForm.DisplayDataMan.Turno_PresentazioneU3(IndEvento, GetTemplateFile_OrdinePartenza, listofu3part)
            Else
                CType(sender, CheckBox).Checked = False
            End If
        End If
    End Sub

End Class

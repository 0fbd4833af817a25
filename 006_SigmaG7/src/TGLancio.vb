' Fills the athletes grid for a TG_BasePedana tab and adds two checkboxes driven by the GaraLancio
' U3 participant list. One sends a U3 presentation to the display. The other temporarily replaces
' the grid with the U3 list and its own order column. Unchecking either box after an empty list
' re-enters its handler with Checked False.
Imports commonObj

Public Class TGLancio
    Inherits TG_BasePedana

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

        For Each o As Atleta_Gara In s.Partecipanti
            Grd_Atleti.Rows.Add(o.PettoraleGara, o.PosizioneTurno.PadLeft(2), o.AtletiNominativo, o.SocDescrizioneAbbreviata, Gara.DisplayTipoClOrPrestazione(o.TipoCL, o.Prestazione.prestazione, DisplayDataManager.Get_Default_Language), o.Classifica.PadLeft(2))
        Next
    End Sub
    Protected Overrides Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Lancio(_Manifestazione, "Risultati_Atleta_Lancio", Pettorale, EventoID)
    End Sub

    ''' <summary>
    ''' The callback runs before anything else so that any other checked box in the "Centrale" group
    ''' is turned off first.
    ''' </summary>
    Private Sub b_Turno_Presentazione_U3_CheckedChanged(sender As Object, e As EventArgs) Handles b_Turno_Presentazione_U3.CheckedChanged
        Dim freePageGroup As String = "Centrale"
        ControlCheckedDelegate(CType(sender, CheckBox), freePageGroup)


        ' If no turn is selected in Lst_Turni, MyIndiceEvento is Nothing and is passed on as is.
        Dim MyIndiceEvento As IndiceEvento = CType(Lst_Turni.SelectedItem, commonObj.IndiceEvento)

        If CType(sender, CheckBox).Checked Then
            Dim l As List(Of Atleta_Gara) = CType(gara, GaraLancio).Getu3partecipanti(DisplayDataManager.Get_Formato_Nominativo)
            ' If the list is Nothing, the box stays checked and nothing is sent.
            If Not l Is Nothing Then
                If l.Count > 0 Then
                    ' Uses the non-large starting-order template.
                    MainForm.DisplayDataMan.Turno_PresentazioneU3(MyIndiceEvento, GetTemplateFile_OrdinePartenza(False), l)
                Else
                    ' Setting Checked to False re-raises this handler, which notifies the callback
                    ' again and then stops, because the box is no longer checked.
                    CType(sender, CheckBox).Checked = False
                    Exit Sub
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the presentation box, this one does not call the group callback. It changes only this
    ''' tab's grid.
    ''' </summary>
    Private Sub ck_Finalisti_CheckedChanged(sender As Object, e As EventArgs) Handles ck_Finalisti.CheckedChanged
        If CType(sender, CheckBox).Checked Then
            Dim l As List(Of Atleta_Gara) = CType(gara, GaraLancio).Getu3partecipanti(DisplayDataManager.Get_Formato_Nominativo)
            If Not l Is Nothing Then
                If l.Count > 0 Then
                    Grd_Atleti.Rows.Clear()
                    For Each o As Atleta_Gara In l
                        ' The second column shows U3Ordine instead of PosizioneTurno, so rows show
                        ' the U3 order.
                        Grd_Atleti.Rows.Add(o.PettoraleGara, o.U3Ordine.PadLeft(2), o.AtletiNominativo, o.SocDescrizioneAbbreviata, Gara.DisplayTipoClOrPrestazione(o.TipoCL, o.Prestazione.prestazione, DisplayDataManager.Get_Default_Language), o.Classifica.PadLeft(2))
                    Next
                Else
                    ' The re-raised unchecked event reaches the Else branch and restores the
                    ' normal list for the selected event.
                    CType(sender, CheckBox).Checked = False
                    Exit Sub
                End If
            End If
        Else
            RefreshGrid(Me.getEventoSelezionato)
        End If
    End Sub
End Class

''' <summary>
''' Participant list for one heat of one phase of a gara. The constructor picks the phase and heat
''' by index, and getPartecipanti returns that heat's participants. int_getData lets the base class
''' emit the common rows first, then adds the heat title, records, the lane heading and wind. It
''' also adds per-row record and ranking keys using the same 1-based indexes as the base class.
''' </summary>
Public Class DisplayLogic_Partecipanti_Turno
    Inherits DisplayLogic_Partecipanti

    Dim _singoloevento As SingoloEvento
    Dim _fase As Fase
    Public Sub New(pManifestazione As Manifestazione, pGaraID As String, pFaseIDn As Integer, pEventoIdn As Integer, pOrdinamento As Partecipante_Sort.enuSortOrder)
        MyBase.New(pManifestazione, pGaraID, pOrdinamento)
        _fase = _gara.Fasi(pFaseIDn)
        _singoloevento = _fase.SingoliEventi(pEventoIdn)


    End Sub

    Protected Overrides Function int_getData(_Manifestazione As Sigma_G5.Manifestazione) As Integer
        Dim vento As String
        Dim dizionario As New commonObj.Dizionario(My.Settings.DefaultLanguage)
        Dim idxPartecipante As Integer
        ' Must come first, because it fills _Partecipanti, which the loop below reads.
        MyBase.int_getData(_Manifestazione)
        _ResultsData.Add("@@TURNO.", New commonObj.SubstDataElement(_singoloevento.Descrizione))
        ' Adds "@@DTRn." and "@@DRKn." only when records are enabled.
        Me.ReplaceDRecords(_gara)
        ' Posizione/Z
        If _Ordinamento = Partecipante_Sort.enuSortOrder.posizione Then
            If _fase.isCorsiaRequired Then
                _ResultsData.Add("@@TLNE.", New commonObj.SubstDataElement(dizionario.TLane))
            Else
                _ResultsData.Add("@@TLNE.", New commonObj.SubstDataElement(""))
            End If


        End If
        ' Wind is read only for running and relay heats, and the heat must be of the matching
        ' SingoloEvento subtype for the CType to succeed.
        If _gara.Vento <> "N" Then
            vento = ""
            If _gara.TipoGaraE = Gara.TipoGaraEnum.Corsa Then
                vento = CType(_singoloevento, SingoloEventoCorsa).Vento
            End If
            If _gara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
                vento = CType(_singoloevento, SingoloEventoStaffetta).Vento
            End If

            ' A value such as "+1.2" is prefixed with the dictionary's wind label. An empty value
            ' stays empty, but "@@V." is still added.
            If vento <> "" Then
                vento = dizionario.Vento & vento
            End If
            _ResultsData.Add("@@V.", New commonObj.SubstDataElement(vento))
        End If

        Dim partecipante As Partecipante_gara
        Dim puntatore As Integer
        For idxPartecipante = 0 To _Partecipanti.Count - 1

            puntatore = idxPartecipante + 1
            partecipante = DirectCast(_Partecipanti(idxPartecipante), Partecipante_gara)
            ' record
            If partecipante.record.Trim <> "" And MainForm.Prm_Record.IsRisultatiAtleta Then
                _ResultsData.Add("@@RK." & puntatore, New commonObj.SubstDataElement(partecipante.record.Trim))
            End If

            ' punteggio
            If Val(partecipante.TipoCL) = 0 Then
                _ResultsData.Add("@@Z." & puntatore, New commonObj.SubstDataElement(partecipante.Classifica))
            End If
        Next

        ' Equals the participant count, or 0 when there are none.
        Return puntatore
    End Function

    Protected Overrides Function getPartecipanti() As List(Of Partecipante_gara)
        Return _singoloevento.Partecipanti
    End Function
End Class

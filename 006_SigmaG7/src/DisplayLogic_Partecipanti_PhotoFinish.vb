''' <summary>
''' Supplies results for a single event shown with its photo-finish image. The event is looked up
''' once in the constructor, and its participants are used in their stored order. int_getData adds
''' the event and race headings, the image path and an optional wind line, plus record and placement
''' keys per participant numbered from 1.
''' </summary>
Public Class DisplayLogic_Partecipanti_PhotoFinish
    Inherits DisplayLogic_Partecipanti

    Private _Photofinish_pathFile As String
    Private _SingoloEvento As commonObj.SingoloEvento

    Public Sub New(ByVal pManifestazione As commonObj.Manifestazione, ByVal IdxEvento As commonObj.IndiceEvento, ByVal pOrdinamento As commonObj.Partecipante_Sort.enuSortOrder, ByVal pPhotofinish_pathFile As String)

        MyBase.New(pManifestazione, IdxEvento.GaraID, pOrdinamento)
        ' Indexes phases and events with FaseID and EventoID, where other logic classes use
        ' nFaseID and nEventoID. A missing entry throws while the object is built, before
        ' DoDisplay's Try.
        _SingoloEvento = _gara.Fasi(IdxEvento.FaseID).SingoliEventi(IdxEvento.EventoID)

        _Photofinish_pathFile = pPhotofinish_pathFile
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As commonObj.Manifestazione) As Integer
        Dim n As Integer
        Dim _pv As commonObj.Partecipante_gara
        Dim dx As commonObj.Dizionario
        Dim nrow As Integer
        Dim strvento As String
        '
        dx = New commonObj.Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        '
        Call MyBase.int_getData(_Manifestazione)
        '
        _ResultsData.Add("@@TURNO.", New commonObj.SubstDataElement(_SingoloEvento.Descrizione))
        'Immagine finish
        _ResultsData.Add("@@IMG.", New commonObj.SubstDataElement(commonObj.SubstDataElement.DataElementTypeEnum.Percorso_file_immagine, _Photofinish_pathFile))

        'nome gara e turno
        _ResultsData.Add("@@GARATURNO.", New commonObj.SubstDataElement(_gara.Intestazione & "-" & _SingoloEvento.Descrizione))

        Call ReplaceDRecords(_gara)

        'vento
        If _gara.Vento <> "N" Then
            ' @@V. is added only when the race's Vento value is not "N". Only Corsa and Staffetta
            ' races read wind from the event, so other types get an empty value. The CType casts
            ' require the event to be of the matching subclass. A reading such as "+1.2" is
            ' prefixed with the dictionary's wind label.
            strvento = ""
            'CAMBIATO CODICE ASSEGNAZIONE VENTO
            '==================================
            If _gara.TipoGaraE = commonObj.Gara.TipoGaraEnum.Corsa Then
                strvento = CType(_SingoloEvento, commonObj.SingoloEventoCorsa).Vento
            End If

            'CAMBIATO CODICE ASSEGNAZIONE VENTO
            '==================================
            If _gara.TipoGaraE = commonObj.Gara.TipoGaraEnum.Staffetta Then
                strvento = CType(_SingoloEvento, commonObj.SingoloEventoStaffetta).Vento
            End If

            If strvento <> "" Then
                strvento = dx.Vento + strvento
            End If

            _ResultsData.Add("@@V.", New commonObj.SubstDataElement(strvento))
        End If

        For n = 0 To _Partecipanti.Count - 1
            nrow = n + 1

            _pv = _Partecipanti.Item(n)

            'replace primo record
            If _pv.Record.Trim <> "" And MainForm.Prm_Record.IsRisultatiAtleta Then
                _ResultsData.Add("@@RK." & nrow, New commonObj.SubstDataElement(_pv.Record.Trim))
            End If

            'sostituzione classifica
            If Val(_pv.TipoCL) = 0 Then
                ' Placement uses Classifica here, not the Classificaf used by the phase classes.
                _ResultsData.Add("@@Z." & nrow, New commonObj.SubstDataElement(_pv.Classifica))
            End If

        Next n

        Return nrow

    End Function

    Protected Overrides Function getPartecipanti() As List(Of commonObj.Partecipante_gara)

        Return _SingoloEvento.Partecipanti

    End Function

End Class

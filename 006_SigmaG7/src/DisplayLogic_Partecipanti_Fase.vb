' Supplies classification data for one phase of a race. The constructor chooses the phase by
' index, and participants come from that phase's ClassificaF list. int_getData adds the phase and
' race headings, then record entries with their image paths and placements, each numbered by list
' position starting at 1.
Imports Timer = Crono.Timer

Public Class DisplayLogic_Partecipanti_Fase
    Inherits DisplayLogic_Partecipanti

    Private _Fase As commonObj.Fase

    ''' <summary>
    ''' _gara is set by the base constructor, which has to run before the phase lookup. A bad index
    ''' throws here, outside DoDisplay's Try, because the object is built before DoDisplay is
    ''' called.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As commonObj.Manifestazione, ByVal pGaraID As String, ByVal pFaseIDn As Integer, ByVal pOrdinamento As commonObj.Partecipante_Sort.enuSortOrder)

        MyBase.New(pManifestazione, pGaraID, pOrdinamento)
        '
        _Fase = _gara.Fasi(pFaseIDn)
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As commonObj.Manifestazione) As Integer

        Dim _pv As commonObj.Partecipante_gara
        Dim dx As commonObj.Dizionario
        Dim nrow As Integer
        Dim _pathimg_rk As String
        '
        dx = New commonObj.Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        '
        Call MyBase.int_getData(_Manifestazione)
        '
        _ResultsData.Add("@@TURNO.", New commonObj.SubstDataElement(_Fase.Descrizione))
        _ResultsData.Add("@@GARATURNO.", New commonObj.SubstDataElement(_gara.Intestazione & " -" & _Fase.descrizione))
        Call ReplaceDRecords(_gara)
        '
        If _Ordinamento = commonObj.Partecipante_Sort.enuSortOrder.Ordine_Chiamata Then
            ' The lane header key exists only for call order: it is empty when the phase needs no
            ' lanes and absent for every other ordering.
            If _Fase.isCorsiaRequired Then
                _ResultsData.Add("@@TLNE.", New commonObj.SubstDataElement(dx.TLane))
            Else
                _ResultsData.Add("@@TLNE.", New commonObj.SubstDataElement(""))
            End If
        End If

        Dim n As Integer
        Dim i As Integer

        _pathimg_rk = MainForm.Prm_Template.HtmlTemplatePath
        ' For example, a template path C:\T becomes C:\T\png\19201080\, and a record RK then gives
        ' C:\T\png\19201080\RK.png; this check avoids a doubled separator when the path already
        ' ends in a backslash.
        If _pathimg_rk.EndsWith("\") = False Then
            _pathimg_rk = _pathimg_rk & "\"
        End If
        _pathimg_rk = _pathimg_rk & "png" & "\19201080" & "\"

        For n = 0 To _Partecipanti.Count - 1
            i = n + 1

            _pv = _Partecipanti.Item(n)
            '
            'replace primo record
            If _pv.Record.Trim <> "" And MainForm.Prm_Record.IsRisultatiAtleta Then
                _ResultsData.Add("@@RK." & i, New commonObj.SubstDataElement(_pv.Record.Trim))
                _ResultsData.Add("@@RKF." & i, New commonObj.SubstDataElement(commonObj.SubstDataElement.DataElementTypeEnum.Percorso_file_immagine, _pathimg_rk & _pv.Record.Trim & ".png"))
            End If
            '
            'sostituzione classifica
            If Val(_pv.TipoCL) = 0 Then
                ' Val turns an empty or non-numeric TipoCL into 0, so "" gets a placement while
                ' "1" does not.
                _ResultsData.Add("@@Z." & i, New commonObj.SubstDataElement(_pv.Classificaf))
            End If
            '
        Next n

        ' Returns the participant count, or 0 when the list is empty because the loop never
        ' assigns i.
        Return i

    End Function

    Protected Overrides Function getPartecipanti() As List(Of commonObj.Partecipante_gara)

        Return _Fase.GetPartecipanti_ClassificaF()

    End Function

End Class

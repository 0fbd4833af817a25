''' <summary>
''' Supplies podium data for a whole race, with participants from
''' Manifestazione.GetPartecipanti_ClassificaF_Podio limited to MaxItems. Each participant, numbered
''' from 1, gets its record code when record display is enabled. When its TipoCL is numerically 0,
''' it also gets its placement and a medal image path from Get_Medaglia_Filepath. The number of rows
''' is returned.
''' </summary>
Public Class DisplayLogic_Partecipanti_Fase_Podio
    Inherits DisplayLogic_Partecipanti

    Private _MaxItems As Integer

    Public Sub New(ByVal pManifestazione As commonObj.Manifestazione, ByVal pGaraID As String, ByVal pMaxItems As Integer, ByVal pOrdinamento As commonObj.Partecipante_Sort.enuSortOrder)

        MyBase.New(pManifestazione, pGaraID, pOrdinamento)

        _MaxItems = pMaxItems

    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As commonObj.Manifestazione) As Integer
        Dim n As Integer
        Dim _pv As commonObj.Partecipante_gara
        Dim dx As commonObj.Dizionario
        Dim nrow As Integer
        '
        dx = New commonObj.Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        '
        Call MyBase.int_getData(_Manifestazione)

        Call ReplaceDRecords(_gara)

        '
        For n = 0 To _Partecipanti.Count - 1
            nrow = n + 1

            _pv = _Partecipanti.Item(n)
            '
            Call commonObj.Gara.IsOKforPodio(_pv.TipoCL.Trim)
            '
            'replace primo record
            If _pv.Record.Trim <> "" And MainForm.Prm_Record.IsRisultatiAtleta Then
                _ResultsData.Add("@@RK." & nrow, New commonObj.SubstDataElement(_pv.Record.Trim))
            End If
            '
            'sostituzione classifica
            If Val(_pv.TipoCL) = 0 Then
                ' Placement and medal are added together, so a participant with a non-zero TipoCL
                ' gets neither key.
                _ResultsData.Add("@@Z." & nrow, New commonObj.SubstDataElement(_pv.Classificaf))
                _ResultsData.Add("@@MEDAGLIA." & nrow, New commonObj.SubstDataElement(commonObj.SubstDataElement.DataElementTypeEnum.Percorso_file_immagine, Get_Medaglia_Filepath(_pv.Classificaf)))
            End If
            '
        Next n

        ' 0 for an empty podium list, otherwise the list's size.
        Return nrow
    End Function

    Protected Overrides Function getPartecipanti() As List(Of commonObj.Partecipante_gara)

        Return _Manifestazione.GetPartecipanti_ClassificaF_Podio(_gara, _MaxItems)

    End Function

End Class

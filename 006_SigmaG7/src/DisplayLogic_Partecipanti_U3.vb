' Supplies the U3 presentation for a race from a participant list given by the caller rather than
' from the race itself. The headings use the dictionary's U3 text. Each participant, numbered from
' 1, gets only a record key, and only when a record exists and record display is enabled.
Imports commonObj

Public Class DisplayLogic_Partecipanti_U3
    Inherits DisplayLogic_Partecipanti

    Private m_l As List(Of commonObj.Atleta_Gara) = Nothing

    Public Sub New(ByVal pManifestazione As commonObj.Manifestazione, ByVal pGaraID As String, ByVal pOrdinamento As commonObj.Partecipante_Sort.enuSortOrder, ByVal l As List(Of commonObj.Atleta_Gara))

        MyBase.New(pManifestazione, pGaraID, pOrdinamento)

        m_l = l

    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As commonObj.Manifestazione) As Integer
        Dim _pv As commonObj.Partecipante_gara
        Dim dx As commonObj.Dizionario
        Dim nrow As Integer
        '
        dx = New commonObj.Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        '
        Call MyBase.int_getData(_Manifestazione)

        _ResultsData.Add("@@TURNO.", New commonObj.SubstDataElement(dx.U3))

        _ResultsData.Add("@@GARATURNO.", New commonObj.SubstDataElement(_gara.Intestazione & " - " & dx.U3))

        Dim n As Integer


        For n = 0 To _Partecipanti.Count - 1
            nrow = n + 1

            _pv = _Partecipanti.Item(n)

            'replace primo record
            If _pv.Record.Trim <> "" And MainForm.Prm_Record.IsRisultatiAtleta Then
                _ResultsData.Add("@@RK." & nrow, New commonObj.SubstDataElement(_pv.Record.Trim))
            End If


        Next n

        Return nrow


    End Function

    ''' <summary>
    ''' Copies the Atleta_Gara list into a new list of Partecipante_gara, so adding to or removing
    ''' from the caller's list later does not change it. A Nothing list throws in the For Each.
    ''' </summary>
    Protected Overrides Function getPartecipanti() As List(Of commonObj.Partecipante_gara)

        Dim lp As New List(Of commonObj.Partecipante_gara)

        For Each lg As commonObj.Atleta_Gara In m_l
            lp.Add(lg)
        Next

        Return lp

    End Function

End Class

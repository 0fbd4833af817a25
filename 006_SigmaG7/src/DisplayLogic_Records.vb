Imports commonObj
Imports System.Data.SqlClient

Public Class DisplayLogic_Records
    Inherits DisplayLogic

    Private _gara As commonObj.Gara
    Private _OpzioniRecord As Prm_OpzioniRecord

    Public Sub New(pManifestazione As Manifestazione, Gara_Id As String, p As Prm_OpzioniRecord)
        MyBase.New(pManifestazione)
        ' The race is looked up once, at construction; int_getData then reads its _RK.Records,
        ' which must hold at least three entries.
        _gara = pManifestazione.getgara(Gara_Id)
        _OpzioniRecord = p
    End Sub

    Protected Overrides Function int_getData(_Manifestazione As commonObj.Manifestazione) As Integer

        ' Per ora è implementata la versione ufficiale che ritorna un singolo record Timing
        ' ultima modifìca 091009

        Dim _lingua As New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)

        Dim cont As Integer = 0
        Dim prestazione As String = ""
        ' Counts the non-blank performances among the first three records and remembers the last
        ' one found, trimmed.
        For i As Integer = 0 To 2
            If _gara._RK.Records(i).Prestazione.Trim <> "" Then
                cont = cont + 1
                prestazione = _gara._RK.Records(i).Prestazione.Trim
            End If
        Next i

        cont = 0


        ' With exactly one performance, only slot 1 is filled, using that remembered value.
        If cont = 1 Then
            '
            '
            ' una sola prestazione rientrante nei limiti -> prendi quella
            '
            '
            _ResultsData.Add("@@TRK1.", New SubstDataElement(prestazione))
            ' A blank Record_Description1 falls back to Record_ToDisplay1; slots 2 and 3 below
            ' follow the same rule with their own fields.
            _ResultsData.Add("@@DTRK1.", New SubstDataElement(If(_OpzioniRecord.Record_Description1.Trim = "", _OpzioniRecord.Record_ToDisplay1, _OpzioniRecord.Record_Description1)))
        Else
            '
            ' Altrimenti visualizza la terna
            '
            _ResultsData.Add("@@TRK1.", New SubstDataElement(_gara._RK.Records(0).Prestazione))
            _ResultsData.Add("@@TRK2.", New SubstDataElement(_gara._RK.Records(1).Prestazione))
            _ResultsData.Add("@@TRK3.", New SubstDataElement(_gara._RK.Records(2).Prestazione))
            _ResultsData.Add("@@DTRK1.", New SubstDataElement(If(_OpzioniRecord.Record_Description1.Trim = "", _OpzioniRecord.Record_ToDisplay1, _OpzioniRecord.Record_Description1)))
            _ResultsData.Add("@@DTRK2.", New SubstDataElement(If(_OpzioniRecord.Record_Description2.Trim = "", _OpzioniRecord.Record_ToDisplay2, _OpzioniRecord.Record_Description2)))
            _ResultsData.Add("@@DTRK3.", New SubstDataElement(If(_OpzioniRecord.Record_Description3.Trim = "", _OpzioniRecord.Record_ToDisplay3, _OpzioniRecord.Record_Description3)))
            ' Reports three filled slots. In this branch performances are added untrimmed, so a
            ' blank record gives an empty slot that still carries its label.
            cont = 3
        End If

        Return cont

    End Function

End Class

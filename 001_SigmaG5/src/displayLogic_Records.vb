' Fills substitution data for a records screen. It uses the performances of the first three
' records of the race looked up at construction, and a label for each record taken from the record
' options.
Imports commonObj

Public Class DisplayLogic_Records
    Inherits DisplayLogic
    Private _gara As Gara
    Private _OpzioniRecord As commonObj.Prm_OpzioniRecord

    Public Sub New(pManifestazione As Manifestazione, Gara_Id As String, p As commonObj.Prm_OpzioniRecord)
        MyBase.New(pManifestazione)
        _gara = pManifestazione.getgara(Gara_Id)
        _OpzioniRecord = p
    End Sub

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim _Dex As New commonObj.Dizionario(My.Settings.DefaultLanguage)
        ' Records must hold at least three entries, because indexes 0 to 2 are read directly.
        _ResultsData.Add("@@TRK1.", New commonObj.SubstDataElement(_gara._RK.Records(0).Prestazione))
        _ResultsData.Add("@@TRK2.", New commonObj.SubstDataElement(_gara._RK.Records(1).Prestazione))
        _ResultsData.Add("@@TRK3.", New commonObj.SubstDataElement(_gara._RK.Records(2).Prestazione))
        ' A blank or whitespace-only description falls back to the matching Record_ToDisplay
        ' value. For example, a Description1 of "  " shows Record_ToDisplay1.
        _ResultsData.Add("@@DTRK1.", New commonObj.SubstDataElement(If(_OpzioniRecord.Record_Description1.Trim = "", _OpzioniRecord.Record_ToDisplay1, _OpzioniRecord.Record_Description1)))
        _ResultsData.Add("@@DTRK2.", New commonObj.SubstDataElement(If(_OpzioniRecord.Record_Description2.Trim = "", _OpzioniRecord.Record_ToDisplay2, _OpzioniRecord.Record_Description2)))
        _ResultsData.Add("@@DTRK3.", New commonObj.SubstDataElement(If(_OpzioniRecord.Record_Description3.Trim = "", _OpzioniRecord.Record_ToDisplay3, _OpzioniRecord.Record_Description3)))
        ' Always 3, matching the three fixed record rows.
        Return 3
    End Function
End Class

' Builds the placeholder values for a combined-events standings display. The constructor stores
' the name format and loads the rows through SetClassifica. getClassifica fetches the rows from
' the event, passing the total and completed race-count fields. int_getData then adds a header
' label, the total, and three numbered keys per row after the base keys.
Imports commonObj
Imports TelneRex
Public Class DisplayLogic_ClassificaCombinate
    Inherits DisplayLogic_ClassificaCombinate_Base

    Private _NumGareTot As String = ""
    Private _NumGareDone As String = ""

    Private _Formato_Nominativo As Integer
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, pDescrizione As String, p_formato_Nominativo As Integer)
        MyBase.New(pManifestazione, pGaraID, pDescrizione)
        _NumGareTot = ""
        _NumGareDone = ""
        _Formato_Nominativo = p_formato_Nominativo
        SetClassifica()
    End Sub

    Protected Overrides Function getClassifica() As List(Of Classifica_Combinate)
        Return _Manifestazione.GetCombinate_Classifica(_GaraID, _NumGareTot, _NumGareDone, _Formato_Nominativo)
    End Function

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim Rit As Integer = 0
        Dim Lng As New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        Rit = MyBase.int_getData(_Manifestazione)
        ' Both counts start as empty strings, so unless the fetch changes them they match and the
        ' header is the plain label. Otherwise the header is built from the dictionary words
        ' around the number of races done.
        If _NumGareDone <> _NumGareTot Then
            _ResultsData.Add("@@NGARE.", New SubstDataElement(Lng.Classifica + " " + Lng.Dopo + " " + _NumGareDone + " " + Lng.Gare))
        Else
            _ResultsData.Add("@@NGARE.", New SubstDataElement(Lng.Classifica))
        End If
        _ResultsData.Add("@@TGARE.", New SubstDataElement(_NumGareTot))

        ' Keys are 1-based: the third row gives @@Z.3, @@SD.3 and @@S.3.
        For i = 0 To _CombinateClassifica.Count - 1
            Dim j As Integer = i + 1

            Dim c As Classifica_Combinate = _CombinateClassifica(i)

            _ResultsData.Add("@@Z." & j, New SubstDataElement(c.Combinata_Classifica))
            _ResultsData.Add("@@SD." & j, New SubstDataElement(c.Squadra.SocDescrizione))
            _ResultsData.Add("@@S." & j, New SubstDataElement(c.Squadra.SocDescrizioneAbbreviata))
        Next i

        Return Rit
    End Function

End Class

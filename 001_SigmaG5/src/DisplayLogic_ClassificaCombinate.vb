' Builds the substitution data for a combined ranking over several races. It adds to the shared
' combined-ranking output a heading that depends on how many races are counted, plus each row's
' position and team names. The ranking is loaded once in the constructor through getClassifica.
' int_getData then turns it into numbered "@@KEY.n" entries.
Imports commonObj


Public Class DisplayLogic_ClassificaCombinate
    Inherits DisplayLogic_ClassificaCombinate_Base

    Private _NumGareTot As String = ""
    Private _NumGareDone As String = ""

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal pDescrizione As String)
        MyBase.New(pManifestazione, pGaraID, pDescrizione)
        _NumGareTot = ""
        _NumGareDone = ""
        ' Runs after both counters are reset, because getClassifica passes them to
        ' GetCombinate_Classifica.
        SetClassifica()
    End Sub

    Protected Overrides Function getClassifica() As List(Of Classifica_Combinate)
        Return _Manifestazione.GetCombinate_Classifica(_GaraID, _NumGareTot, _NumGareDone)
    End Function

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim d As New Dizionario(My.Settings.DefaultLanguage)

        Dim index As Integer
        Dim IndexP As Integer
        Dim g As Classifica_Combinate

        Dim i As Integer = 0
        i = MyBase.int_getData(_Manifestazione)

        ' When the counts differ, for example "3" done of "5", the heading joins d.Classifica,
        ' d.Dopo, "3" and d.Gare with spaces. When they are equal it is d.Classifica alone.
        If _NumGareDone <> _NumGareTot Then
            _ResultsData.Add("@@NGARE.", New SubstDataElement(d.Classifica & " " & d.Dopo & " " & _NumGareDone & " " & d.Gare))
        Else
            _ResultsData.Add("@@NGARE.", New SubstDataElement(d.Classifica))
        End If
        _ResultsData.Add("@@TGARE.", New SubstDataElement(_NumGareTot))

        For index = 0 To _CombinateClassifica.Count - 1
            IndexP = index + 1
            g = _CombinateClassifica(index)

            _ResultsData.Add("@@Z." & IndexP, New SubstDataElement(g.Combinata_Classifica))
            _ResultsData.Add("@@SD." & IndexP, New SubstDataElement(g.Squadra.SocDescrizione))
            _ResultsData.Add("@@S." & IndexP, New SubstDataElement(g.Squadra.SocDescrizioneAbbreviata))
        Next

        Return i

    End Function

End Class

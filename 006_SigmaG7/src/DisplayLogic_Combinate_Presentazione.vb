' Produces the presentation data for a combined event. On top of the base DisplayLogic data it
' adds the caller's heading under @@GARA. and the short heading under @@INTBREVE. through the
' overridden hook.
Imports commonObj

Public Class DisplayLogic_Combinate_Presentazione
    Inherits DisplayLogic

    Private _Intestazione As String
    Private _IntestazioneBreve As String

    Public Sub New(ByVal pManifestazione As commonObj.Manifestazione, ByVal pIntestazione As String, ByVal pIntestazioneBreve As String)

        MyBase.New(pManifestazione)

        _Intestazione = pIntestazione

        _IntestazioneBreve = pIntestazioneBreve

    End Sub

    Protected Function getMedagliere() As List(Of commonObj.Medagliere_Item)
        Return _Manifestazione.getMedagliere
    End Function

    ''' <summary>
    ''' The short heading comes from the constructor argument, not from any race.
    ''' </summary>
    Protected Overrides Sub Add_IntestazioneBreve()
        _ResultsData.Add("@@INTBREVE.", New commonObj.SubstDataElement(_IntestazioneBreve))
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As commonObj.Manifestazione) As Integer

        Dim dx As commonObj.Dizionario
        '
        dx = New commonObj.Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        '
        Call MyBase.int_getData(_Manifestazione)

        Dim i As Integer

        i = 1
        _ResultsData.Add("@@GARA.", New commonObj.SubstDataElement(_Intestazione))

        ' Returns 1 whatever the data holds.
        Return i
    End Function

End Class

' Builds substitution data for presentation pages of the whole event, a single race and a combined
' ranking. Each class passes the manifestation to DisplayLogic. The race and combined classes
' override hooks such as Add_IntestazioneBreve and Add_Descrizione to supply headings from their
' own source.
Imports commonObj
Imports commonObj.Dizionario
Imports commonObj.SubstDataElement
Imports TelneRex.Interfaces
Imports TelneRex.Prm_Gare


''' <summary>
''' Adds nothing to DisplayLogic; the data comes from the base alone.
''' </summary>
Public Class DisplayLogic_Presentazione_Manifestazione
    Inherits DisplayLogic


    Public Sub New(ByVal pManifestazione As Manifestazione)
        MyBase.New(pManifestazione)

    End Sub


End Class
Public Class DisplayLogic_Presentazione_Gara
    Inherits DisplayLogic
    Private _Gara As Gara

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String)
        MyBase.New(pManifestazione)
        ' The race is resolved once, at construction, and every override below reads that same
        ' object.
        _Gara = _Manifestazione.getgara(pGaraID)

    End Sub
    Protected Overrides Sub Add_IntestazioneBreve()
        _ResultsData.Add("@@INTBREVE.", New SubstDataElement(_Gara.IntBreve))
    End Sub
    Protected Overrides Sub Add_Descrizione()
        _ResultsData.Add("@@DESCRIZIONE.", New SubstDataElement(_Gara.Intestazione))

    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim r As Integer = MyBase.int_getData(_Manifestazione)


        ' The race's Codice, CodiceFed and Vento are added after the base fields. Here @@V.
        ' carries the raw Vento value, with no label.
        _ResultsData.Add("@@CODICE.", New SubstDataElement(_Gara.Codice))
        _ResultsData.Add("@@CODICEFED.", New SubstDataElement(_Gara.CodiceFed))
        _ResultsData.Add("@@V.", New SubstDataElement(_Gara.Vento))

        ReplaceDRecords(_Gara)
        Return r
    End Function

End Class


Public Class DisplayLogic_Combinate_Presentazione
    Inherits DisplayLogic
    Private _Intestazione As String
    Private _IntestazioneBreve As String
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pIntestazione As String, ByVal pIntestazioneBreve As String)
        MyBase.New(pManifestazione)
        _Intestazione = pIntestazione
        _IntestazioneBreve = pIntestazioneBreve

    End Sub

    Protected Function getMedagliere() As List(Of Medagliere_Item)

        Return _Manifestazione.getMedagliere()
    End Function
    Protected Overrides Sub Add_IntestazioneBreve()
        _ResultsData.Add("@@INTBREVE.", New SubstDataElement(_IntestazioneBreve))
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim d As New Dizionario(My.Settings.DefaultLanguage)


        Dim i As Integer = MyBase.int_getData(_Manifestazione)


        Dim index As Integer = 1

        _ResultsData.Add("@@GARA.", New SubstDataElement(_Intestazione))


        Return index


    End Function


End Class

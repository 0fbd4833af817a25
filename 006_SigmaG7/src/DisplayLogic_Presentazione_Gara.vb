''' <summary>
''' Supplies presentation data for one event of a race. The constructor resolves race, phase and
''' event from the IndiceEvento. int_getData adds Codice, CodiceFed, Vento and the headings on top
''' of the base data and returns the base's row count unchanged.
''' </summary>
Public Class DisplayLogic_Presentazione_Gara
    Inherits DisplayLogic

    Private _Gara As commonObj.Gara
    Private _singoloevento As commonObj.SingoloEvento
    Private _fase As commonObj.Fase

    ''' <summary>
    ''' Each lookup uses the result of the previous one, so an unknown GaraID or index throws during
    ''' construction, outside DoDisplay's Try.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As commonObj.Manifestazione, ByVal idxEvento As commonObj.IndiceEvento)

        MyBase.New(pManifestazione)
        '
        _Gara = _Manifestazione.getgara(idxEvento.GaraID)
        _fase = _Gara.Fasi(idxEvento.nFaseID)
        _singoloevento = _fase.SingoliEventi(idxEvento.nEventoID)

    End Sub

    Protected Overrides Sub Add_IntestazioneBreve()
        _ResultsData.Add("@@INTBREVE.", New commonObj.SubstDataElement(_Gara.IntBreve))
    End Sub

    ''' <summary>
    ''' Fills the description keys with the race heading, alone and joined to the location.
    ''' </summary>
    Protected Overrides Sub Add_Descrizione()
        _ResultsData.Add("@@DESCRIZIONE.", New commonObj.SubstDataElement(_Gara.Intestazione))
        _ResultsData.Add("@@DESCRIZIONELOC.", New commonObj.SubstDataElement(_Gara.Intestazione & " - " & _Manifestazione.Località))
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As commonObj.Manifestazione) As Integer
        '
        Dim n As Integer = MyBase.int_getData(_Manifestazione)


        _ResultsData.Add("@@CODICE.", New commonObj.SubstDataElement(_Gara.Codice))
        _ResultsData.Add("@@CODICEFED.", New commonObj.SubstDataElement(_Gara.CodiceFed))
        ' Takes the race's own Vento value, unlike the photo-finish logic, which reads wind from
        ' the event.
        _ResultsData.Add("@@V.", New commonObj.SubstDataElement(_Gara.Vento))

        _ResultsData.Add("@@TURNO.", New commonObj.SubstDataElement(_singoloevento.Descrizione))

        'sostituzione titolo gara e turno
        _ResultsData.Add("@@GARATURNO.", New commonObj.SubstDataElement(_Gara.Intestazione & "-" & _singoloevento.Descrizione))

        Call ReplaceDRecords(_Gara)

        Return n
    End Function

End Class

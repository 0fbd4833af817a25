' Produces the substitution keys for a road-race club ranking read from a separate results
' database. The constructor looks up the race and uses the last character of the check id to pick
' one of five configured connection-string and reader-id pairs. int_getData writes the race header
' keys, then queries the club ranking through corsa_su_strada_obj with the configured sort type
' and minimum number of classified athletes. It writes one numbered group of keys per club. When
' no connection string applies, only the header keys are produced.
Imports commonObj
Public Class DisplayLogic_Corsa_Su_Strada_Classifica_Societa
    Inherits DisplayLogic
    Private _CheckId As String
    Private _prm As PRM_Corsa_su_Strada
    Private _Gara As Gara
    Private _sigma_ConnString As String
    Private _sigma_DBType As Integer
    Private connstringClassifica As String
    Private id_lettoreClassifica As Integer = 0
    Sub New(pManifestazione As Manifestazione, pGaraID As String, pcheckid As String, prm As PRM_Corsa_su_Strada, sigma_ConnString As String, sigma_DBType As Integer)
        MyBase.new(pManifestazione)
        _Gara = _Manifestazione.getgara(pGaraID)
        _CheckId = pcheckid
        _prm = prm
        _sigma_ConnString = sigma_ConnString
        _sigma_DBType = sigma_DBType
        ' The check id must not be empty, because Substring with a start of -1 throws. A check id
        ' ending in "3" selects ConnString_Classifica3 and id_Lettore_Classifica3.
        Select Case pcheckid.Substring(pcheckid.Length - 1, 1)
            Case "1"
                connstringClassifica = prm.ConnString_Classifica1
                id_lettoreClassifica = prm.id_Lettore_Classifica1
            Case "2"
                connstringClassifica = prm.ConnString_Classifica2
                id_lettoreClassifica = prm.id_Lettore_Classifica2
            Case "3"
                connstringClassifica = prm.ConnString_Classifica3
                id_lettoreClassifica = prm.id_Lettore_Classifica3
            Case "4"
                connstringClassifica = prm.ConnString_Classifica4
                id_lettoreClassifica = prm.id_Lettore_Classifica4
            Case "5"
                connstringClassifica = prm.ConnString_Classifica5
                id_lettoreClassifica = prm.id_Lettore_Classifica5
            ' Any other last character leaves the connection string empty, which makes int_getData
            ' skip the ranking query.
            Case Else
                connstringClassifica = ""
                id_lettoreClassifica = 0
        End Select
    End Sub

    Protected Overrides Sub Add_IntestazioneBreve()
        _ResultsData.Add("@@INTBREVE.", New SubstDataElement(_Gara.IntBreve))
    End Sub
    Protected Overrides Sub Add_Descrizione()
        _ResultsData.Add("@@DESCRIZIONE.", New SubstDataElement(_Gara.Intestazione))
        _ResultsData.Add("@@DESCRIZIONELOC.", New SubstDataElement(_Gara.Intestazione & " - " & _Manifestazione.Località))
    End Sub
    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim i As Integer = 0
        Dim p As Integer = 0
        ' p starts as the base result and changes only when at least one ranking row is written.
        ' It is therefore also the return value when no query runs or the result is empty.
        p = MyBase.int_getData(_Manifestazione)
        _ResultsData.Add("@@CODICE.", New SubstDataElement(_Gara.Codice))
        _ResultsData.Add("@@CODICEFED.", New SubstDataElement(_Gara.CodiceFed))
        _ResultsData.Add("@@V.", New SubstDataElement(_Gara.Vento))
        _ResultsData.Add("@@INT_CHECK.", New SubstDataElement(""))
        ' These fixed values and the main database connection details reach the display template
        ' as ordinary keys.
        _ResultsData.Add("@@INT_ACTION.", New SubstDataElement("INIT"))
        _ResultsData.Add("@@SIGMA_CONNSTRING.", New SubstDataElement(_sigma_ConnString))
        _ResultsData.Add("@@SIGMA_DBTYPE.", New SubstDataElement(_sigma_DBType))

        Dim res As List(Of Corsa_su_Strada_SocietaClassifica_item) = Nothing
        Dim itm As Corsa_su_Strada_SocietaClassifica_item
        If connstringClassifica.Trim <> "" Then
            ' The query object is built on each call, so every refresh reads the current ranking
            ' from the results database.
            res = (New corsa_su_strada_obj(connstringClassifica, id_lettoreClassifica, _Gara.Codice, _sigma_ConnString, _sigma_DBType)).getClassificaCorsaSuStradaSocieta(_prm.TipoClassifica, _prm.MinClassificati)
        End If

        If res Is Nothing = False Then
            For i = 0 To res.Count - 1
                p = i + 1
                itm = res(i)
                _ResultsData.Add("@@Z." & p, New SubstDataElement(itm.posizione))
                _ResultsData.Add("@@BANDIERE." & p, New SubstDataElement(Get_ImgBandiere_FilePath(itm.soc_sigla)))
                _ResultsData.Add("@@SE." & p, New SubstDataElement(itm.soc_descrizione))
                _ResultsData.Add("@@SQ." & p, New SubstDataElement(itm.soc_sigla))
                _ResultsData.Add("@@SD." & p, New SubstDataElement(itm.soc_descrizione_abbreviata))
                _ResultsData.Add("@@S." & p, New SubstDataElement(itm.soc_descrizione_abbreviata))
                ' @@P. follows the configured sort: points alone, points then cumulative time,
                ' time alone, or time then points. Each pair is separated by " \ ", and an
                ' unrecognised sort type falls back to points.
                Select Case _prm.TipoClassifica
                    Case Corsasustrada_ClassificaSoc_Sort.enuSortOrder.Punteggio
                        _ResultsData.Add("@@P." & p, New SubstDataElement(itm.punti.ToString.Trim))
                    Case Corsasustrada_ClassificaSoc_Sort.enuSortOrder.PunteggioAndtempoCum
                        _ResultsData.Add("@@P." & p, New SubstDataElement(itm.punti.ToString.Trim & " \ " & common.convert_Secondi2Tempo(itm.tempo_complessivo).Trim))
                    Case Corsasustrada_ClassificaSoc_Sort.enuSortOrder.TempoCum
                        _ResultsData.Add("@@P." & p, New SubstDataElement(common.convert_Secondi2Tempo(itm.tempo_complessivo).Trim))
                    Case Corsasustrada_ClassificaSoc_Sort.enuSortOrder.TempoCumAndPunteggio
                        _ResultsData.Add("@@P." & p, New SubstDataElement(common.convert_Secondi2Tempo(itm.tempo_complessivo).Trim & " \ " & itm.punti.ToString.Trim))
                    Case Else
                        _ResultsData.Add("@@P." & p, New SubstDataElement(itm.punti.ToString.Trim))
                End Select
                ' Raw points, cumulative time and average time are also written separately
                ' whatever the sort type, so a template can show any of them.
                _ResultsData.Add("@@PN." & p, New SubstDataElement(itm.punti.ToString.Trim))
                _ResultsData.Add("@@PT." & p, New SubstDataElement(common.convert_Secondi2Tempo(itm.tempo_complessivo).Trim))
                _ResultsData.Add("@@PTM." & p, New SubstDataElement(itm.tempo_medio.Trim))
            Next
        End If


        ' Runs only after every row key for the race has been added.
        Me.ReplaceDRecords(_Gara)
        ' Returns the last row number, which is the number of clubs written, or the base result
        ' when no rows were written.
        Return p
    End Function
End Class

' Prepares the substitution data for road-race pages. The ranking class reads a club ranking for a
' race from one of five configured sources, chosen by the check id's final character. It formats
' each club's points and times according to the ranking type. The other class computes no ranking.
' It publishes the race header and the poll interval, plus the connection, reader, lap and
' last-required settings of the selected check point. Both replace the heading and description
' with the race's own texts and finish by calling ReplaceDRecords for the race.
Imports System.Data.OleDb
Imports commonObj

Public Class DisplayLogic_Corsa_Su_Strada_Classifica_Societa
    Inherits DisplayLogic

    Private _CheckId As String
    Private _prm As PRM_Corsa_su_Strada
    Private _Gara As Gara

    ''' <summary>
    ''' The raw Sigma connection string. It is published as is and also turned into an Access
    ''' connection string for the ranking query.
    ''' </summary>
    Private _sigma_ConnString As String
    ''' <summary>
    ''' Chosen in the constructor. An empty value means no source matched, and int_getData then
    ''' skips the query.
    ''' </summary>
    Private connstringClassifica As String
    Private id_lettoreClassifica As Integer = 0

    Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal pcheckid As String, ByVal prm As PRM_Corsa_su_Strada, ByVal sigma_ConnString As String)
        MyBase.New(pManifestazione)

        ' The race code, the header keys and ReplaceDRecords all read this race.
        _Gara = _Manifestazione.getgara(pGaraID)

        _CheckId = pcheckid

        _prm = prm
        _sigma_ConnString = sigma_ConnString

        ' Only the last character counts, so "CHECK3" and "X3" both select slot 3. Any other
        ' ending leaves an empty connection string and reader 0. An empty pcheckid makes Substring
        ' throw.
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
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim _Field As Integer = 0
        Dim _FindCorsa_su_strada_Classifica_SocietaItem As commonObj.Corsa_su_Strada_SocietaClassifica_item
        Dim _Corsa_su_strada_ClassificaSocieta As List(Of commonObj.Corsa_su_Strada_SocietaClassifica_item) = Nothing

        ' Holds the base result until the loop overwrites it. With no ranking loaded, the base
        ' value is returned.
        _Field = MyBase.int_getData(_Manifestazione)
        _ResultsData.Add("@@CODICE.", New SubstDataElement(_Gara.Codice))
        _ResultsData.Add("@@CODICEFED.", New SubstDataElement(_Gara.CodiceFed))
        _ResultsData.Add("@@V.", New SubstDataElement(_Gara.Vento))

        ' Published empty here; this page uses the check id only to choose its ranking source.
        _ResultsData.Add("@@INT_CHECK.", New SubstDataElement(""))
        _ResultsData.Add("@@INT_ACTION.", New SubstDataElement("INIT"))
        _ResultsData.Add("@@SIGMA_CONNSTRING.", New SubstDataElement(_sigma_ConnString))

        If connstringClassifica.Trim <> "" Then

            ' Queries with the selected source and reader, the race code and the Access form of
            ' the Sigma connection string. It also passes the ranking type and the minimum
            ' classified count.
            _Corsa_su_strada_ClassificaSocieta = New commonObj.corsa_su_strada_obj(connstringClassifica, id_lettoreClassifica, _Gara.Codice, AccessDb.BuildConnectionString(_sigma_ConnString)).getClassificaCorsaSuStradaSocieta(_prm.TipoClassifica, _prm.MinClassificati)
        End If


        ' Stays Nothing when no source was selected, in which case no row keys are added.
        If Not _Corsa_su_strada_ClassificaSocieta Is Nothing Then

            For n_item As Integer = 0 To _Corsa_su_strada_ClassificaSocieta.Count - 1

                _Field = n_item + 1
                _FindCorsa_su_strada_Classifica_SocietaItem = _Corsa_su_strada_ClassificaSocieta.Item(n_item)


                _ResultsData.Add("@@Z." & _Field, New SubstDataElement(CStr(_FindCorsa_su_strada_Classifica_SocietaItem.posizione)))
                _ResultsData.Add("@@BANDIERE." & _Field, New SubstDataElement(Get_ImgBandiere_FilePath(_FindCorsa_su_strada_Classifica_SocietaItem.soc_sigla)))
                _ResultsData.Add("@@SE." & _Field, New SubstDataElement(_FindCorsa_su_strada_Classifica_SocietaItem.soc_descrizione))
                _ResultsData.Add("@@SQ." & _Field, New SubstDataElement(_FindCorsa_su_strada_Classifica_SocietaItem.soc_sigla))
                _ResultsData.Add("@@SD." & _Field, New SubstDataElement(_FindCorsa_su_strada_Classifica_SocietaItem.soc_descrizione_abbreviata))
                _ResultsData.Add("@@S." & _Field, New SubstDataElement(_FindCorsa_su_strada_Classifica_SocietaItem.soc_descrizione_abbreviata))

                ' The text depends on the ranking type: 1 gives points, 2 gives time, 3 gives
                ' points then time, 4 gives time then points, and anything else gives points. With
                ' type 3, 12 points become "12 \ " followed by the formatted total time.
                Select Case _prm.TipoClassifica
                    Case 1
                        '  nPunti solo
                        _ResultsData.Add("@@P." & _Field, New SubstDataElement(_FindCorsa_su_strada_Classifica_SocietaItem.punti.ToString.Trim))
                    Case 3
                        '  nPunti/Tempo
                        _ResultsData.Add("@@P." & _Field, New SubstDataElement(_FindCorsa_su_strada_Classifica_SocietaItem.punti.ToString.Trim & " \ " & common.convert_Secondi2Tempo(_FindCorsa_su_strada_Classifica_SocietaItem.tempo_complessivo).Trim))
                    Case 2
                        ' Tempo solo 
                        _ResultsData.Add("@@P." & _Field, New SubstDataElement(common.convert_Secondi2Tempo(_FindCorsa_su_strada_Classifica_SocietaItem.tempo_complessivo).Trim))
                    Case 4
                        '  Tempo/nPunti
                        _ResultsData.Add("@@P." & _Field, New SubstDataElement(common.convert_Secondi2Tempo(_FindCorsa_su_strada_Classifica_SocietaItem.tempo_complessivo).Trim & " \ " & _FindCorsa_su_strada_Classifica_SocietaItem.punti.ToString.Trim))

                    Case Else
                        _ResultsData.Add("@@P." & _Field, New SubstDataElement(_FindCorsa_su_strada_Classifica_SocietaItem.punti.ToString.Trim))
                End Select


                ' These three keys are written for every ranking type, so points, total time and
                ' average time are available separately whatever "@@P." holds.
                _ResultsData.Add("@@PN." & _Field, New SubstDataElement(_FindCorsa_su_strada_Classifica_SocietaItem.punti.ToString.Trim))
                _ResultsData.Add("@@PT." & _Field, New SubstDataElement(common.convert_Secondi2Tempo(_FindCorsa_su_strada_Classifica_SocietaItem.tempo_complessivo).Trim))
                _ResultsData.Add("@@PTM." & _Field, New SubstDataElement(_FindCorsa_su_strada_Classifica_SocietaItem.tempo_medio.Trim))
            Next
        End If

        ' Runs after all keys are added, whether or not ranking rows were found.
        Me.ReplaceDRecords(_Gara)

        ' With rows, returns the 1-based index of the last row: ten clubs give 10.
        Return _Field
    End Function

End Class


Public Class DisplayLogic_Corsa_SU_Strada
    Inherits DisplayLogic

    Private _CheckId As String
    Private _prm As PRM_Corsa_su_Strada
    Private _Gara As Gara
    Private _sigma_ConnString As String

    ''' <summary>
    ''' Unlike the ranking page, no source is chosen here. The check id is matched later in
    ''' int_getData.
    ''' </summary>
    Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal pcheckid As String, ByVal prm As PRM_Corsa_su_Strada, sigma_ConnString As String)
        MyBase.New(pManifestazione)

        _Gara = _Manifestazione.getgara(pGaraID)
        _CheckId = pcheckid

        _prm = prm
        _sigma_ConnString = sigma_ConnString
    End Sub

    Protected Overrides Sub Add_IntestazioneBreve()
        _ResultsData.Add("@@INTBREVE.", New SubstDataElement(_Gara.IntBreve))

    End Sub

    Protected Overrides Sub Add_Descrizione()
        _ResultsData.Add("@@DESCRIZIONE.", New SubstDataElement(_Gara.Intestazione))
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer

        MyBase.int_getData(_Manifestazione)
        _ResultsData.Add("@@CODICE.", New SubstDataElement(_Gara.Codice))
        _ResultsData.Add("@@CODICEFED.", New SubstDataElement(_Gara.CodiceFed))
        _ResultsData.Add("@@V.", New SubstDataElement(_Gara.Vento))

        _ResultsData.Add("@@INT_CHECK.", New SubstDataElement(_CheckId))
        _ResultsData.Add("@@INT_ACTION.", New SubstDataElement("INIT"))
        _ResultsData.Add("@@SIGMA_CONNSTRING.", New SubstDataElement(_sigma_ConnString))
        ' pollTime is multiplied by 1000, so 5 becomes "5000".
        _ResultsData.Add("@@POLLTIME.", New SubstDataElement(CStr(_prm.pollTime * 1000)))
        _ResultsData.Add("@@TEMPLATEPATH.", New SubstDataElement(My.Settings.HtmlTemplatePath))
        ' Booleans are published as "S" or "N".
        _ResultsData.Add("@@MOSTRABANDIERE.", New SubstDataElement(CStr(IIf(My.Settings.MostraBandiere, "S", "N"))))

        ' Matched case-insensitively, so "check2" selects slot 2. Any other id adds none of the
        ' four connection keys below.
        Select Case _CheckId.ToUpper
            Case "CHECK1"
                _ResultsData.Add("@@CONNSTRING.", New SubstDataElement(_prm.ConnString1))
                _ResultsData.Add("@@IDLETTORE.", New SubstDataElement(CStr(_prm.id_Lettore1)))
                _ResultsData.Add("@@GIRO.", New SubstDataElement(CStr(_prm.id_giro1)))
                _ResultsData.Add("@@ISLASTREQUIRED.", New SubstDataElement(CStr(IIf(_prm.isLast1, "S", "N"))))
            Case "CHECK2"
                _ResultsData.Add("@@CONNSTRING.", New SubstDataElement(_prm.ConnString2))
                _ResultsData.Add("@@IDLETTORE.", New SubstDataElement(CStr(_prm.id_Lettore2)))
                _ResultsData.Add("@@GIRO.", New SubstDataElement(CStr(_prm.id_giro2)))
                _ResultsData.Add("@@ISLASTREQUIRED.", New SubstDataElement(CStr(IIf(_prm.isLast2, "S", "N"))))
            Case "CHECK3"
                _ResultsData.Add("@@CONNSTRING.", New SubstDataElement(_prm.ConnString3))
                _ResultsData.Add("@@IDLETTORE.", New SubstDataElement(CStr(_prm.id_Lettore3)))
                _ResultsData.Add("@@GIRO.", New SubstDataElement(CStr(_prm.id_giro3)))
                _ResultsData.Add("@@ISLASTREQUIRED.", New SubstDataElement(CStr(IIf(_prm.isLast3, "S", "N"))))
            Case "CHECK4"
                _ResultsData.Add("@@CONNSTRING.", New SubstDataElement(_prm.ConnString4))
                _ResultsData.Add("@@IDLETTORE.", New SubstDataElement(CStr(_prm.id_Lettore4)))
                _ResultsData.Add("@@GIRO.", New SubstDataElement(CStr(_prm.id_giro4)))
                _ResultsData.Add("@@ISLASTREQUIRED.", New SubstDataElement(CStr(IIf(_prm.isLast4, "S", "N"))))
            Case "CHECK5"
                _ResultsData.Add("@@CONNSTRING.", New SubstDataElement(_prm.ConnString5))
                _ResultsData.Add("@@IDLETTORE.", New SubstDataElement(CStr(_prm.id_Lettore5)))
                _ResultsData.Add("@@GIRO.", New SubstDataElement(CStr(_prm.id_giro5)))
                _ResultsData.Add("@@ISLASTREQUIRED.", New SubstDataElement(CStr(IIf(_prm.isLast5, "S", "N"))))
        End Select

        Me.ReplaceDRecords(_Gara)

        ' Always returns 8, whichever keys were added.
        Return 8
    End Function

End Class

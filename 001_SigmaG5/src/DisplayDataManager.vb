''' <summary>
''' Builds template substitution data for each on-screen page of an event and sends it to a display
''' target. Most public methods build a DisplayLogic subclass for their page and pass it to
''' DoDisplay. DoDisplay hides records through MainForm.sigma_Controller, asks the logic for its
''' data using the manifestation given at construction, and then invokes the delegate with the
''' template id and two flags. Paging, button content and record banners skip the delegate and go
''' straight to the shared controller. The manifestation and the delegate are set once, in the
''' constructor, and every call uses them.
''' </summary>
Public Class DisplayDataManager
    ''' <summary>
    ''' Event data given to every DisplayLogic built here and passed again to GetData, so all pages
    ''' read from this one manifestation object.
    ''' </summary>
    Private _Manifestazione As Manifestazione
    ''' <summary>
    ''' Receives the finished substitution data. DoDisplay is its only caller here and always passes
    ''' an empty string as the first argument.
    ''' </summary>
    Private _DisplayTargetDelegate As Interfaces.DisplayTargetDelegate

    ''' <summary>
    ''' Both arguments are stored as given, with no check. A Nothing delegate makes every DoDisplay
    ''' call fail at Invoke.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione,
                   ByVal p_DisplayTargetDelegate As Interfaces.DisplayTargetDelegate)
        _Manifestazione = pManifestazione
        _DisplayTargetDelegate = p_DisplayTargetDelegate
    End Sub


    ''' <summary>
    ''' Paging is not handled here: both methods pass id and source unchanged to the controller held
    ''' by MainForm.
    ''' </summary>
    Sub Page_Prev(ByVal id As String,
              ByVal source As String)
        MainForm.sigma_Controller.Page_Prev(id, source)
    End Sub
    Sub Page_Next(ByVal id As String,
                  ByVal source As String)
        MainForm.sigma_Controller.Page_Next(id, source)
    End Sub


    ''' <summary>
    ''' Shortest overload: IsBypassConfirm and isForceVisible both default to True.
    ''' </summary>
    Sub DoDisplay(ByVal Template_Id As String,
              ByVal o As DisplayLogic)
        DoDisplay(Template_Id, o, True)
    End Sub
    ''' <summary>
    ''' Keeps the caller's IsBypassConfirm and sets isForceVisible to True.
    ''' </summary>
    Sub DoDisplay(ByVal Template_Id As String,
              ByVal o As DisplayLogic,
              ByVal IsBypassConfirm As Boolean)
        DoDisplay(Template_Id, o, IsBypassConfirm, True)
    End Sub

    ''' <summary>
    ''' Common end point for the page methods below. HideRecords runs first, then GetData builds the
    ''' substitution dictionary from the stored manifestation, and only then is the delegate
    ''' invoked. If GetData throws, Invoke is never reached but the records are already hidden.
    ''' </summary>
    Sub DoDisplay(ByVal Template_Id As String,
                  ByVal o As DisplayLogic,
                  ByVal IsBypassConfirm As Boolean,
                  ByVal isForceVisible As Boolean)
        MainForm.sigma_Controller.HideRecords()
        _DisplayTargetDelegate.Invoke("", Template_Id, o.GetData(_Manifestazione), IsBypassConfirm, isForceVisible)
    End Sub

    ''' <summary>
    ''' Image, HTML, text and movie buttons share one path: each hands the Tasto to the controller's
    ''' DoDisplayTasti, with no substitution data and no delegate call.
    ''' </summary>
    Sub Image_Display(ByVal p_Tasto As commonObj.Tasto)
        MainForm.sigma_Controller.DoDisplayTasti(p_Tasto)
        Return
    End Sub
    Sub HTML_Display(ByVal p_Tasto As commonObj.Tasto)

        MainForm.sigma_Controller.DoDisplayTasti(p_Tasto)
        Return
    End Sub
    Sub Text_Display(ByVal p_Tasto As commonObj.Tasto)

        MainForm.sigma_Controller.DoDisplayTasti(p_Tasto)
        Return
    End Sub
    Sub Display_Movie(ByVal p_Tasto As commonObj.Tasto)

        MainForm.sigma_Controller.DoDisplayTasti(p_Tasto)

        Return
    End Sub


    ''' <summary>
    ''' Podium variants are keyed by a Partecipante_gara object and a race id rather than a
    ''' PettoraleAtleta string. HideRecords is called here and again inside DoDisplay.
    ''' </summary>
    Sub Partecipante_DettaglioRisultati_Podio(ByVal pManifestazione As Manifestazione,
                                      ByVal pTemplateFileName As String,
                                       ByVal p As Partecipante_gara,
                                      ByVal GaraId As String)
        MainForm.sigma_Controller.HideRecords()
        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Prestazioni_Podio(_Manifestazione, p, GaraId))

    End Sub
    Sub Partecipante_Dettaglio_Podio(ByVal pManifestazione As Manifestazione,
                                      ByVal pTemplateFileName As String,
                                       ByVal p As Partecipante_gara,
                                      ByVal GaraId As String)
        MainForm.sigma_Controller.HideRecords()
        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Podio(_Manifestazione, p, GaraId))

    End Sub
    ''' <summary>
    ''' The detail methods below differ only in the DisplayLogic class they build. Each takes
    ''' PettoraleAtleta and the event index and uses the default DoDisplay flags.
    ''' </summary>
    Sub Partecipante_Dettaglio(ByVal pManifestazione As Manifestazione,
                                    ByVal pTemplateFileName As String,
                                    ByVal PettoraleAtleta As String,
                                    ByVal pEventoId As IndiceEvento)
        MainForm.sigma_Controller.HideRecords()
        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante(_Manifestazione, PettoraleAtleta, pEventoId))
    End Sub
    Sub Partecipante_DettaglioRisultati(ByVal pManifestazione As Manifestazione,
                                      ByVal pTemplateFileName As String,
                                      ByVal PettoraleAtleta As String,
                                      ByVal pEventoId As IndiceEvento)
        MainForm.sigma_Controller.HideRecords()
        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Prestazioni(_Manifestazione, PettoraleAtleta, pEventoId))

    End Sub
    Sub Partecipante_DettaglioRisultati_Alto(ByVal pManifestazione As Manifestazione,
                                      ByVal pTemplateFileName As String,
                                      ByVal PettoraleAtleta As String,
                                      ByVal pEventoId As IndiceEvento)
        MainForm.sigma_Controller.HideRecords()
        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Alto(_Manifestazione, PettoraleAtleta, pEventoId))

    End Sub
    Sub Partecipante_DettaglioRisultati_Lancio(ByVal pManifestazione As Manifestazione,
                                      ByVal pTemplateFileName As String,
                                      ByVal PettoraleAtleta As String,
                                      ByVal pEventoId As IndiceEvento)
        MainForm.sigma_Controller.HideRecords()
        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Lancio(_Manifestazione, PettoraleAtleta, pEventoId))

    End Sub
    Sub Partecipante_DettaglioRisultati_Corsa(ByVal pManifestazione As Manifestazione,
                                              ByVal pTemplateFileName As String,
                                              ByVal PettoraleAtleta As String,
                                              ByVal pEventoId As IndiceEvento)
        MainForm.sigma_Controller.HideRecords()
        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Corsa(_Manifestazione, PettoraleAtleta, pEventoId))
    End Sub


    ''' <summary>
    ''' The relay detail passes IdPartecipante where the other detail methods pass PettoraleAtleta.
    ''' </summary>
    Sub Partecipante_DettaglioRisultati_Staffetta(ByVal pManifestazione As Manifestazione,
                                              ByVal pTemplateFileName As String,
                                              ByVal IdPartecipante As String,
                                              ByVal pEventoId As IndiceEvento)
        MainForm.sigma_Controller.HideRecords()
        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Staffetta(_Manifestazione, IdPartecipante, pEventoId))
    End Sub

    ''' <summary>
    ''' Combined ranking pages hand the race id and description to the logic object. The podium
    ''' variant also passes pNumPremiati, the number of award places.
    ''' </summary>
    Sub Manifestazione_ClassificaCombinata(ByVal pGaraID As String,
                                           ByVal pDescrizione As String,
                                           ByVal TemplateFileName As String)
        DoDisplay(TemplateFileName, New DisplayLogic_ClassificaCombinate(_Manifestazione, pGaraID, pDescrizione))
    End Sub
    Sub Combinate_Presentazione(ByVal Intestazione As String, ByVal pIntestazioneBreve As String, ByVal TemplateFileName As String)
        DoDisplay(TemplateFileName, New DisplayLogic_Combinate_Presentazione(_Manifestazione, Intestazione, pIntestazioneBreve))
    End Sub
    Sub Manifestazione_ClassificaCombinata_Podio(ByVal pGaraID As String,
                                             ByVal pDEscrizione As String,
                                             ByVal TemplateFileName As String,
                                             ByVal pNumPremiati As Integer)
        DoDisplay(TemplateFileName, New DisplayLogic_ClassificaCombinate_Podio(_Manifestazione, pGaraID, pDEscrizione, pNumPremiati))

    End Sub
    ''' <summary>
    ''' Club ranking pages take their rules as a SocRegole object. The podium variant adds
    ''' NumPremiati as the place limit.
    ''' </summary>
    Sub Manifestazione_ClassificaSoc(ByVal socreg As SocRegole, ByVal TemplateFileName As String)
        DoDisplay(TemplateFileName, New DisplayLogic_ClassificaSoc(_Manifestazione, socreg))
    End Sub
    Sub Manifestazione_ClassificaSocPodio(ByVal socreg As SocRegole, ByVal NumPremiati As Integer, ByVal TemplateFileName As String)
        DoDisplay(TemplateFileName, New DisplayLogic_ClassificaSoc_Podio(_Manifestazione, socreg, NumPremiati))

    End Sub

    ''' <summary>
    ''' Only the race id is taken from IdxEvento. The logic gets the Partenza sort order and the
    ''' caller's athlete list as the participants.
    ''' </summary>
    Sub Turno_PresentazioneU3(ByVal IdxEvento As IndiceEvento, ByVal TemplateFileName As String, ByVal l As List(Of Atleta_Gara))
        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_U3(_Manifestazione, IdxEvento.GaraID, Partecipante_Sort.enuSortOrder.Partenza, l))

    End Sub

    ''' <summary>
    ''' Presentation and ranking of a single heat build the same logic class from race, phase and
    ''' event ids. Only the sort order differs: Partenza here, Classifica in Turno_Classifica.
    ''' </summary>
    Sub Turno_Presentazione(ByVal IdxEvento As IndiceEvento, ByVal TemplateFileName As String)
        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_Turno(_Manifestazione, IdxEvento.GaraID, IdxEvento.nFaseID, IdxEvento.nEventoID, Partecipante_Sort.enuSortOrder.Partenza))

    End Sub
    Sub Turno_Classifica(ByVal IdxEvento As IndiceEvento, ByVal TemplateFileName As String)
        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_Turno(_Manifestazione, IdxEvento.GaraID, IdxEvento.nFaseID, IdxEvento.nEventoID, Partecipante_Sort.enuSortOrder.Classifica))

    End Sub
    Sub Gara_Presentazione(ByVal IdxEvento As IndiceEvento,
                           ByVal TemplateFileName As String)
        DoDisplay(TemplateFileName, New DisplayLogic_Presentazione_Gara(_Manifestazione, IdxEvento.GaraID))
    End Sub

    ''' <summary>
    ''' Phase ranking uses the Classificaf order. The podium variant takes only the race id from
    ''' IdxEvento and passes MaxItems as the number of places.
    ''' </summary>
    Sub Fase_Classifica(ByVal IdxEvento As IndiceEvento,
                           ByVal TemplateFileName As String)
        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_Fase(_Manifestazione, IdxEvento.GaraID, IdxEvento.nFaseID, Partecipante_Sort.enuSortOrder.Classificaf))

    End Sub
    Sub Fase_Classifica_Podio(ByVal IdxEvento As IndiceEvento,
                              ByVal TemplateFileName As String,
                              ByVal MaxItems As Integer)
        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_Fase_Podio(_Manifestazione, IdxEvento.GaraID, MaxItems, Partecipante_Sort.enuSortOrder.Classificaf))

    End Sub

    ''' <summary>
    ''' Presentazione della Gara specificata
    ''' </summary>
    Sub PresentazioneGara(ByVal g As Gara, ByVal TemplateFileName As String, ByVal pGaraId As String)
        ' Builds the same logic as Gara_Presentazione, from pGaraId alone.
        DoDisplay(TemplateFileName, New DisplayLogic_Presentazione_Gara(_Manifestazione, pGaraId))
    End Sub

    Sub Manifestazione_Presentazione(ByVal TemplateFileName As String)
        DoDisplay(TemplateFileName, New DisplayLogic_Presentazione_Manifestazione(_Manifestazione))
    End Sub
    ''' <summary>
    ''' Record banners do not go through the delegate and do not hide records first. The data is
    ''' built here with MainForm.Prm_Record and then handed, with the three visibility flags, to the
    ''' controller's Set_Record.
    ''' </summary>
    Sub DisplayRecords(ByVal IdxEvento As IndiceEvento,
                       ByVal TemplateFileName As String,
                       ByVal is_RK1_Visible As Boolean,
                       ByVal is_RK2_Visible As Boolean,
                       ByVal is_RK3_Visible As Boolean)
        Dim d As DisplayLogic_Records
        Dim r As Dictionary(Of String, commonObj.SubstDataElement)

        d = New DisplayLogic_Records(_Manifestazione, IdxEvento.GaraID, MainForm.Prm_Record)
        r = d.GetData(_Manifestazione)
        MainForm.sigma_Controller.Set_Record(is_RK1_Visible, is_RK2_Visible, is_RK3_Visible, r)
    End Sub
    Sub Manifestazione_Medagliere(ByVal TemplateFileName As String)
        DoDisplay(TemplateFileName, New DisplayLogic_Manifestazione_Medagliere(_Manifestazione))

    End Sub


    ''' <summary>
    ''' The race list is read from MainForm.IntGet_ListaGare at the moment of the call.
    ''' </summary>
    Sub Presentazione_Programma(ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_Manifestazione_ProgrammaGare(_Manifestazione, MainForm.IntGet_ListaGare))
    End Sub


    ''' <summary>
    ''' The image path goes into the logic object, which emits it as an image element. The ranking
    ''' uses the Classifica sort order.
    ''' </summary>
    Sub DisplayPhotoFinish(ByVal filepath As String,
                           ByVal TemplateFileName As String,
                           ByVal IdxEvento As IndiceEvento)

        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_PhotoFinish(_Manifestazione, IdxEvento, Partecipante_Sort.enuSortOrder.Classifica, filepath))

    End Sub

    Sub Gara_PresentazioneAnimata(ByVal IdxEvento As IndiceEvento,
                           ByVal TemplateFileName As String)

    End Sub

    ''' <summary>
    ''' Road race is the only page here that passes isForceVisible False; confirmation is still
    ''' bypassed.
    ''' </summary>
    Sub Corsa_su_Strada(ByVal pManifestazione As Manifestazione,
                        ByVal pTemplateFileName As String,
                        ByVal p_GaraId As Integer,
                        ByVal checkid As String,
                        ByVal prm As PRM_Corsa_su_Strada,
                        ByVal Sigma_connString As String)
        DoDisplay(pTemplateFileName, New DisplayLogic_Corsa_SU_Strada(_Manifestazione,
                                                  p_GaraId,
                                                  checkid,
                                                  prm,
                                                  Sigma_connString),
                                                  True,
                                                  False)
    End Sub

    ''' <summary>
    ''' The road-race club ranking takes the same arguments but uses the default flags, both True.
    ''' </summary>
    Sub Classifica_Strada(ByVal pManifestazione As Manifestazione,
                          ByVal pTemplateFileName As String,
                          ByVal p_GaraId As Integer,
                          ByVal checkid As String,
                          ByVal prm As PRM_Corsa_su_Strada,
                          ByVal Sigma_connString As String)
        DoDisplay(pTemplateFileName, New DisplayLogic_Corsa_Su_Strada_Classifica_Societa(_Manifestazione,
                                                  p_GaraId,
                                                  checkid,
                                                  prm,
                                                  Sigma_connString))
    End Sub


End Class

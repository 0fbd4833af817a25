' Turns display requests into calls on the shared MainForm.sigma_Controller, or into template data
' for the delegate given at construction. Paging, item selection and the Tasto-based displays go
' to the controller unchanged. Most other methods pick a DisplayLogic subclass, with its sort
' order or limits, and hand it to DoDisplay. DoDisplay hides records, asks the logic for a
' dictionary of substitution data keyed by placeholder, and passes that dictionary with the
' template id to the delegate. Every logic object is built with the Manifestazione stored by the
' constructor, and the shared helpers read their settings from MainForm each time they run.
Imports commonObj.Interfaces

Partial Public Class DisplayDataManager

    ''' <summary>
    ''' Meeting data shared by every DisplayLogic created here and passed to each GetData call; the
    ''' constructor sets it once.
    ''' </summary>
    Private _Manifestazione As commonObj.Manifestazione
    ''' <summary>
    ''' Receives the finished data: DoDisplay calls it with an empty first argument, the template
    ''' id, the dictionary and the two flags.
    ''' </summary>
    Private _DisplayTargetDelegate As commonObj.Interfaces.DisplayTargetDelegate


    ''' <summary>
    ''' Stores both references without checks. A Nothing delegate only shows up later, when
    ''' DoDisplay invokes it inside its Try block and the error message appears instead.
    ''' </summary>
    Sub New(ByVal pManifestazione As commonObj.Manifestazione, ByVal p_DisplayTargetDelegate As commonObj.Interfaces.DisplayTargetDelegate)

        _Manifestazione = pManifestazione
        _DisplayTargetDelegate = p_DisplayTargetDelegate

    End Sub

    ''' <summary>
    ''' Paging and the selection methods below keep no state here; id and source go to the
    ''' controller as received.
    ''' </summary>
    Public Sub Page_Prev(ByVal id As String, ByVal source As String)
        MainForm.sigma_Controller.Page_Prev(id, source)
    End Sub

    Public Sub Page_Next(ByVal id As String, ByVal source As String)
        MainForm.sigma_Controller.Page_Next(id, source)
    End Sub

    ''' <summary>
    ''' selected_Idx is passed through as is, with no range check at this level.
    ''' </summary>
    Public Sub Select_Item(ByVal id As String, ByVal source As String, ByVal selected_Idx As Integer)
        MainForm.sigma_Controller.Select_Item(id, source, selected_Idx)
    End Sub
    Public Sub Select_NextItem(ByVal id As String, ByVal source As String)
        MainForm.sigma_Controller.Select_NextItem(id, source)
    End Sub

    Public Sub Select_PrevItem(ByVal id As String, ByVal source As String)
        MainForm.sigma_Controller.Select_PrevItem(id, source)
    End Sub

    ''' <summary>
    ''' Shortest overload, equivalent to DoDisplay(Template_Id, o, False, True): confirmation is not
    ''' bypassed and the display is forced visible.
    ''' </summary>
    Public Sub DoDisplay(ByVal Template_Id As String, ByVal o As DisplayLogic)
        DoDisplay(Template_Id, o, False)
    End Sub

    Public Sub DoDisplay(ByVal Template_Id As String, ByVal o As DisplayLogic, ByVal IsBypassConfirm As Boolean)
        DoDisplay(Template_Id, o, IsBypassConfirm, True)
    End Sub

    ''' <summary>
    ''' Order matters: records are hidden first, data is gathered second and the delegate runs last,
    ''' so a failed or empty gathering still leaves records hidden. If o.rows is negative after
    ''' GetData, nothing is sent and no message appears; for example rows = -1 stays silent while
    ''' rows = 0 still displays.
    ''' </summary>
    Public Sub DoDisplay(ByVal Template_Id As String, ByVal o As DisplayLogic, ByVal IsBypassConfirm As Boolean, ByVal isForceVisible As Boolean)

        Dim _ResultsData As Dictionary(Of String, commonObj.SubstDataElement)

        'hide records
        MainForm.sigma_Controller.HideRecords()

        Try
            _ResultsData = o.GetData(_Manifestazione)

            If o.rows >= 0 Then
                _DisplayTargetDelegate("", Template_Id, _ResultsData, IsBypassConfirm, isForceVisible)
            End If

        Catch ex As System.Exception
            ' Catches System.Exception, so every failure in GetData or in the delegate ends here
            ' with the same fixed message and is neither logged nor rethrown.
            MsgBox("dati non disponibili o non completi")
        End Try

    End Sub

    ''' <summary>
    ''' These four display methods behave the same here: each passes the Tasto to DoDisplayTasti and
    ''' does nothing else.
    ''' </summary>
    Public Sub Image_Display(ByVal p_Tasto As commonObj.Tasto)

        MainForm.sigma_Controller.DoDisplayTasti(p_Tasto)

    End Sub

    Public Sub HTML_Display(ByVal p_Tasto As commonObj.Tasto)

        MainForm.sigma_Controller.DoDisplayTasti(p_Tasto)
    End Sub

    Public Sub Text_Display(ByVal p_Tasto As commonObj.Tasto)

        MainForm.sigma_Controller.DoDisplayTasti(p_Tasto)
    End Sub

    Public Sub Display_Movie(ByVal p_Tasto As commonObj.Tasto)

        MainForm.sigma_Controller.DoDisplayTasti(p_Tasto)

    End Sub

    ''' <summary>
    ''' Records are hidden here before the logic object is even constructed, and again inside
    ''' DoDisplay. The constructor runs outside DoDisplay's Try, so its exceptions reach the caller.
    ''' Podium variants identify the athlete by a Partecipante_gara and a race id; the methods below
    ''' take a bib string and an IndiceEvento.
    ''' </summary>
    Public Sub Partecipante_DettaglioRisultati_Podio(ByVal pManifestazione As commonObj.Manifestazione, ByVal pTemplateFileName As String, ByVal p As commonObj.Partecipante_gara, ByVal GaraId As String)

        'hide records
        MainForm.sigma_Controller.HideRecords()

        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Prestazioni_Podio(_Manifestazione, p, GaraId))

    End Sub

    Public Sub Partecipante_Dettaglio_Podio(ByVal pManifestazione As commonObj.Manifestazione, ByVal pTemplateFileName As String, ByVal p As commonObj.Partecipante_gara, ByVal GaraId As String)

        'hide records
        MainForm.sigma_Controller.HideRecords()

        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Podio(_Manifestazione, p, GaraId))

    End Sub

    Public Sub Partecipante_Dettaglio(ByVal pManifestazione As commonObj.Manifestazione, ByVal pTemplateFileName As String, ByVal PettoraleAtleta As String, ByVal pEventoId As commonObj.IndiceEvento)

        'hide records
        MainForm.sigma_Controller.HideRecords()

        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante(_Manifestazione, PettoraleAtleta, pEventoId))

    End Sub

    ''' <summary>
    ''' Builds the same DisplayLogic_Partecipante as Partecipante_Dettaglio with the same arguments,
    ''' so both show identical data for a given template.
    ''' </summary>
    Public Sub Partecipante_Dettagliop(ByVal pManifestazione As commonObj.Manifestazione, ByVal pTemplateFileName As String, ByVal PettoraleAtleta As String, ByVal pEventoId As commonObj.IndiceEvento)

        'hide records
        MainForm.sigma_Controller.HideRecords()

        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante(_Manifestazione, PettoraleAtleta, pEventoId))

    End Sub

    Public Sub Partecipante_DettaglioRisultati(ByVal pManifestazione As commonObj.Manifestazione, ByVal pTemplateFileName As String, ByVal PettoraleAtleta As String, ByVal pEventoId As commonObj.IndiceEvento)

        'hide records
        MainForm.sigma_Controller.HideRecords()

        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Prestazioni(_Manifestazione, PettoraleAtleta, pEventoId))

    End Sub

    ''' <summary>
    ''' The Alto, Lancio and Corsa variants differ only in the DisplayLogic subclass chosen, which
    ''' decides how the athlete's results are turned into data.
    ''' </summary>
    Public Sub Partecipante_DettaglioRisultati_Alto(ByVal pManifestazione As commonObj.Manifestazione, ByVal pTemplateFileName As String, ByVal PettoraleAtleta As String, ByVal pEventoId As commonObj.IndiceEvento)

        'hide records
        MainForm.sigma_Controller.HideRecords()

        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Alto(_Manifestazione, PettoraleAtleta, pEventoId))

    End Sub

    Public Sub Partecipante_DettaglioRisultati_Lancio(ByVal pManifestazione As commonObj.Manifestazione, ByVal pTemplateFileName As String, ByVal PettoraleAtleta As String, ByVal pEventoId As commonObj.IndiceEvento)

        'hide records
        MainForm.sigma_Controller.HideRecords()

        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Lancio(_Manifestazione, PettoraleAtleta, pEventoId))

    End Sub

    Public Sub Partecipante_DettaglioRisultati_Corsa(ByVal pManifestazione As commonObj.Manifestazione, ByVal pTemplateFileName As String, ByVal PettoraleAtleta As String, ByVal pEventoId As commonObj.IndiceEvento)

        'hide records
        MainForm.sigma_Controller.HideRecords()

        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Corsa(_Manifestazione, PettoraleAtleta, pEventoId))

    End Sub

    ''' <summary>
    ''' Relays are addressed by IdPartecipante rather than by an athlete's bib.
    ''' </summary>
    Public Sub Partecipante_DettaglioRisultati_Staffetta(ByVal pManifestazione As commonObj.Manifestazione, ByVal pTemplateFileName As String, ByVal IdPartecipante As String, ByVal pEventoId As commonObj.IndiceEvento)

        'hide records
        MainForm.sigma_Controller.HideRecords()

        DoDisplay(pTemplateFileName, New DisplayLogic_Partecipante_Staffetta(_Manifestazione, IdPartecipante, pEventoId))

    End Sub

    ''' <summary>
    ''' The name format is read from MainForm.Prm_Generali at the moment of the call, so a settings
    ''' change applies from the next display.
    ''' </summary>
    Public Sub Manifestazione_ClassificaCombinata(ByVal pGaraID As String, ByVal pDescrizione As String, ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_ClassificaCombinate(_Manifestazione, pGaraID, pDescrizione, DisplayDataManager.Get_Formato_Nominativo()))

    End Sub

    Public Sub Combinate_Presentazione(ByVal Intestazione As String, ByVal pIntestazioneBreve As String, ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_Combinate_Presentazione(_Manifestazione, Intestazione, pIntestazioneBreve))

    End Sub

    Public Sub Manifestazione_ClassificaCombinata_Podio(ByVal pGaraID As String, ByVal pDEscrizione As String, ByVal TemplateFileName As String, ByVal pNumPremiati As Integer)

        DoDisplay(TemplateFileName, New DisplayLogic_ClassificaCombinate_Podio(_Manifestazione, pGaraID, pDEscrizione, pNumPremiati))

    End Sub

    Public Sub Manifestazione_ClassificaSoc(ByVal socreg As commonObj.SocRegole, ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_ClassificaSoc(_Manifestazione, socreg))

    End Sub

    Public Sub Manifestazione_ClassificaSocPodio(ByVal socreg As commonObj.SocRegole, ByVal NumPremiati As Integer, ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_ClassificaSoc_Podio(_Manifestazione, socreg, NumPremiati))

    End Sub

    ''' <summary>
    ''' Participants come from the caller's list instead of the race, always in call order; only
    ''' GaraID is taken from IdxEvento.
    ''' </summary>
    Public Sub Turno_PresentazioneU3(ByVal IdxEvento As commonObj.IndiceEvento, ByVal TemplateFileName As String, ByVal l As List(Of commonObj.Atleta_Gara))

        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_U3(_Manifestazione, IdxEvento.GaraID, commonObj.Partecipante_Sort.enuSortOrder.Ordine_Chiamata, l))

    End Sub

    ''' <summary>
    ''' Turno_Presentazione, Turno_Classifica and Reaction_Time all use
    ''' DisplayLogic_Partecipanti_Turno for the same race, phase and event. Only the sort order
    ''' (call order here, classification order in the other two) and the template differ.
    ''' </summary>
    Public Sub Turno_Presentazione(ByVal IdxEvento As commonObj.IndiceEvento, ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_Turno(_Manifestazione, IdxEvento.GaraID, IdxEvento.nFaseID, IdxEvento.nEventoID, commonObj.Partecipante_Sort.enuSortOrder.Ordine_Chiamata))

    End Sub

    Public Sub Turno_Classifica(ByVal IdxEvento As commonObj.IndiceEvento, ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_Turno(_Manifestazione, IdxEvento.GaraID, IdxEvento.nFaseID, IdxEvento.nEventoID, commonObj.Partecipante_Sort.enuSortOrder.Ordine_Classifica))

    End Sub

    Public Sub Gara_Presentazione(ByVal IdxEvento As commonObj.IndiceEvento, ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_Presentazione_Gara(_Manifestazione, IdxEvento))

    End Sub

    ''' <summary>
    ''' Phase classification uses the phase index nFaseID. The podium version below passes only
    ''' GaraID and a MaxItems limit.
    ''' </summary>
    Public Sub Fase_Classifica(ByVal IdxEvento As commonObj.IndiceEvento, ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_Fase(_Manifestazione, IdxEvento.GaraID, IdxEvento.nFaseID, commonObj.Partecipante_Sort.enuSortOrder.Ordine_Classifica_Fase))

    End Sub

    Public Sub Fase_Classifica_Podio(ByVal IdxEvento As commonObj.IndiceEvento, ByVal TemplateFileName As String, ByVal MaxItems As Integer)

        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_Fase_Podio(_Manifestazione, IdxEvento.GaraID, MaxItems, commonObj.Partecipante_Sort.enuSortOrder.Ordine_Classifica_Fase))

    End Sub

    ''' <summary>
    ''' Builds exactly the same logic as Turno_Classifica; the template alone decides what is shown.
    ''' </summary>
    Public Sub Reaction_Time(ByVal IdxEvento As commonObj.IndiceEvento, ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_Turno(_Manifestazione, IdxEvento.GaraID, IdxEvento.nFaseID, IdxEvento.nEventoID, commonObj.Partecipante_Sort.enuSortOrder.Ordine_Classifica))

    End Sub

    ''' <summary>
    ''' Builds the same logic as Gara_Presentazione, from IdxEvento alone.
    ''' </summary>
    Public Sub PresentazioneGara(ByVal g As commonObj.Gara, ByVal TemplateFileName As String, ByVal IdxEvento As commonObj.IndiceEvento)

        DoDisplay(TemplateFileName, New DisplayLogic_Presentazione_Gara(_Manifestazione, IdxEvento))

    End Sub

    Public Sub Manifestazione_Presentazione(ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_Presentazione_Manifestazione(_Manifestazione))

    End Sub

    Public Sub Manifestazione_Logo(ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_Logo(_Manifestazione))

    End Sub

    ''' <summary>
    ''' Bypasses DoDisplay: there is no HideRecords, no rows check and no Try, so an exception from
    ''' the constructor or from GetData reaches the caller. The three visibility flags and the
    ''' record data go to Set_Record together.
    ''' </summary>
    Public Sub DisplayRecords(ByVal IdxEvento As commonObj.IndiceEvento, ByVal TemplateFileName As String, ByVal is_RK1_Visible As Boolean, ByVal is_RK2_Visible As Boolean, ByVal is_RK3_Visible As Boolean)
        Dim rst As New DisplayLogic_Records(_Manifestazione, IdxEvento.GaraID, MainForm.Prm_Record)
        Dim _ResultsData As Dictionary(Of String, commonObj.SubstDataElement)
        _ResultsData = rst.GetData(_Manifestazione)
        MainForm.sigma_Controller.Set_Record(is_RK1_Visible, is_RK2_Visible, is_RK3_Visible, _ResultsData)
    End Sub

    Public Sub Manifestazione_Medagliere(ByVal TemplateFileName As String)

        DoDisplay(TemplateFileName, New DisplayLogic_Manifestazione_Medagliere(_Manifestazione))

    End Sub

    Public Sub Presentazione_Programma(ByVal TemplateFileName As String)

        ' The race list is fetched from MainForm on each call, so the program reflects the races
        ' loaded at that moment.
        DoDisplay(TemplateFileName, New DisplayLogic_Manifestazione_ProgrammaGare(_Manifestazione, MainForm.IntGet_ListaGare()))

    End Sub

    ''' <summary>
    ''' filepath is handed to the logic as the photo-finish image; placements use classification
    ''' order.
    ''' </summary>
    Public Sub DisplayPhotoFinish(ByVal filepath As String, ByVal TemplateFileName As String, ByVal IdxEvento As commonObj.IndiceEvento)

        DoDisplay(TemplateFileName, New DisplayLogic_Partecipanti_PhotoFinish(_Manifestazione, IdxEvento, commonObj.Partecipante_Sort.enuSortOrder.Ordine_Classifica, filepath))

    End Sub

    Public Sub Gara_PresentazioneAnimata(ByVal IdxEvento As commonObj.IndiceEvento, ByVal TemplateFileName As String)

    End Sub

    ''' <summary>
    ''' The only caller here that overrides both defaults: confirmation is bypassed and the display
    ''' is not forced visible. The connection string and database type pass straight to the logic.
    ''' </summary>
    Public Sub Corsa_su_Strada(ByVal pManifestazione As commonObj.Manifestazione, ByVal pTemplateFileName As String, ByVal p_GaraId As String, ByVal checkid As String, ByVal prm As commonObj.PRM_Corsa_su_Strada, ByVal Sigma_connString As String, ByVal Sigma_dbType As Integer)

        DoDisplay(pTemplateFileName, New DisplayLogic_Corsa_SU_Strada(_Manifestazione, p_GaraId, checkid, prm, Sigma_connString, Sigma_dbType), True, False)

    End Sub

    ''' <summary>
    ''' Uses DoDisplay's defaults (no bypass, forced visible), unlike Corsa_su_Strada.
    ''' </summary>
    Public Sub Classifica_Strada(ByVal pManifestazione As commonObj.Manifestazione, ByVal pTemplateFileName As String, ByVal p_GaraId As String, ByVal checkid As String, ByVal prm As commonObj.PRM_Corsa_su_Strada, ByVal Sigma_connString As String, ByVal Sigma_dbType As Integer)

        DoDisplay(pTemplateFileName, New DisplayLogic_Corsa_Su_Strada_Classifica_Societa(_Manifestazione, p_GaraId, checkid, prm, Sigma_connString, Sigma_dbType))

    End Sub

    ''' <summary>
    ''' Read live from MainForm on each call; nothing is cached.
    ''' </summary>
    Public Shared Function Get_Formato_Nominativo() As Integer
        Get_Formato_Nominativo = MainForm.Prm_Generali.Name_Format
    End Function

    Public Shared Function Get_Default_Language() As Integer
        Get_Default_Language = MainForm.Prm_Lingua.DefaultLanguage
    End Function

    ''' <summary>
    ''' When ForceLowerCase is True the text is returned exactly as given; otherwise it is
    ''' upper-cased, so "Rossi" becomes "ROSSI". A Nothing argument throws only in the upper-casing
    ''' branch.
    ''' </summary>
    Public Shared Function GetNCDefFmt(s As String) As String
        Dim t As String
        If MainForm.Prm_Generali.ForceLowerCase Then
            t = s
        Else
            t = s.ToUpper()
        End If
        GetNCDefFmt = t
    End Function

End Class

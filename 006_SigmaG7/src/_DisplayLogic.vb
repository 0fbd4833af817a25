' Builds, for display templates, a dictionary that maps placeholder keys such as "@@GARA." or
' "@@N.3" to SubstDataElement values. DisplayLogic.GetData clears the shared dictionary, adds the
' event header keys and then calls the overridable int_getData; the integer that returns becomes
' "@@GRD_MAXROWS.". DisplayLogic_Partecipanti gets its list from the abstract getPartecipanti,
' filters and sorts it, and adds one set of keys per row, suffixed with the 1-based row number.
' DisplayLogic_Partecipanti_Turno takes the list from one event of one phase and adds turn, wind,
' record and ranking keys. Dictionary.Add throws on a duplicate key, so each key may be added only
' once per GetData call. tracetofile sends Trace output to a file.
Imports commonObj

''' <summary>
''' Participant grid for a single event (turn) inside one phase of a race.
''' </summary>
Public Class DisplayLogic_Partecipanti_Turno
    Inherits DisplayLogic_Partecipanti

    Private _singoloevento As commonObj.SingoloEvento
    Private _fase As commonObj.Fase
    ''' <summary>
    ''' MyBase.New must run first because it sets _gara, which the phase lookup below reads; both
    ''' indexes must exist in Fasi and SingoliEventi.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String,
                   ByVal pFaseIDn As Integer, ByVal pEventoIdn As Integer, ByVal pOrdinamento As commonObj.Partecipante_Sort.enuSortOrder)
        MyBase.New(pManifestazione, pGaraID, pOrdinamento)


        _fase = _gara.Fasi(pFaseIDn)
        _singoloevento = _fase.SingoliEventi(pEventoIdn)

    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer

        Dim _intNumeroPartecipanti As Integer

        Dim myDictionary As Dizionario

        myDictionary = New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)

        MyBase.int_getData(_Manifestazione)
        _ResultsData.Add("@@TURNO.", New SubstDataElement(_singoloevento.Descrizione))
        _ResultsData.Add("@@GARATURNO.", New SubstDataElement(_gara.Intestazione & " - " & _singoloevento.Descrizione))

        ' Adds the three record rows ("@@DTR1." to "@@DRK3.") when records are enabled in
        ' settings.
        ReplaceDRecords(_gara)

        ' The lane column title is set only for start lists, and it is blank when the phase needs
        ' no lanes.
        If _Ordinamento = Partecipante_Sort.enuSortOrder.byOrdineEntrata Then
            If _fase.isCorsiaRequired Then
                _ResultsData.Add("@@TLNE.", New SubstDataElement(myDictionary.TLane))
            Else
                _ResultsData.Add("@@TLNE.", New SubstDataElement(""))
            End If
        End If

        ' Any Vento value other than "N" adds the event-level "@@V."; this key has no row suffix,
        ' so it does not clash with the per-row "@@V.n" keys of the base class.
        If _gara.Vento <> "N" Then
            Dim sVento As String
            sVento = ""
            ' The wind value comes from the concrete event type that matches the race type; for
            ' any other race type sVento stays "" and "@@V." is added blank.
            If _gara.TipoGaraE = Gara.TipoGaraEnum.Sprint_Following Then sVento = DirectCast(_singoloevento, commonObj.SingoloEventoCorsa).Vento
            If _gara.TipoGaraE = Gara.TipoGaraEnum.Sprint_Relay Then sVento = DirectCast(_singoloevento, commonObj.SingoloEventoStaffetta).Vento
            ' The dictionary's wind label is prefixed only to a non-empty reading, so an empty
            ' reading leaves the placeholder empty.
            If sVento <> "" Then sVento = myDictionary.Vento & sVento

            _ResultsData.Add("@@V.", New SubstDataElement(sVento))

        End If

        Dim _numeri_Partecipante As Integer
        Dim _Partecipante As Partecipante_gara

        ' Record badge folder: a template path "C:\T" becomes "C:\T\png\19201080\", and record
        ' "WR" then points to "C:\T\png\19201080\WR.png".
        Dim record_imgdir As String = MainForm.Prm_Template.HtmlTemplatePath

        If Not record_imgdir.EndsWith("\") Then record_imgdir = record_imgdir & "\"
        record_imgdir = record_imgdir & "png\19201080\"

        For _numeri_Partecipante = 0 To _Partecipanti.Count - 1
            _intNumeroPartecipanti = _numeri_Partecipante + 1
            _Partecipante = _Partecipanti(_numeri_Partecipante)

            ' Record keys are added only when the participant has a non-blank record and the
            ' setting is on; the same row number joins "@@RK.n" and "@@RKF.n".
            If Not _Partecipante.record.Trim = "" And MainForm.Prm_Record.IsRisultatiAtleta Then
                _ResultsData.Add("@@RK." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.record.Trim))
                _ResultsData.Add("@@RKF." & _intNumeroPartecipanti, New SubstDataElement(SubstDataElement.DataElementTypeEnum.imagePath, record_imgdir & _Partecipante.record.Trim & ".png"))

            End If

            ' Val returns 0 for a blank or non-numeric TipoCL, so "" or "DNF" gives 0 and adds the
            ' ranking, while "1" gives 1 and adds no "@@Z.n".
            If Val(_Partecipante.TipoCL) = 0 Then
                _ResultsData.Add("@@Z." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.Classifica))
            End If
        Next

        Return _intNumeroPartecipanti

    End Function


    ''' <summary>
    ''' Supplies the base class with the participants of the selected event.
    ''' </summary>
    Protected Overrides Function getPartecipanti() As List(Of Partecipante_gara)

        Return _singoloevento.Partecipanti
    End Function
End Class


''' <summary>
''' Gestione dei datagrid che riportano una graduatoria comprendente i dati dei partecipanti
''' 
''' </summary>
''' <remarks></remarks>
Public MustInherit Class DisplayLogic_Partecipanti
    Inherits DisplayLogic
    ''' <summary>
    ''' Race resolved in the constructor, read by every data method.
    ''' </summary>
    Protected _gara As Gara
    ''' <summary>
    ''' Rows in display order, filled by getListaPartecipanti on each int_getData call.
    ''' </summary>
    Protected _Partecipanti As List(Of Partecipante_gara)

    ''' <summary>
    ''' Chosen ordering, which also decides between start-list and results keys.
    ''' </summary>
    Protected _Ordinamento As commonObj.Partecipante_Sort.enuSortOrder

    ''' <summary>
    ''' Subclasses choose which participants form the grid.
    ''' </summary>
    Protected MustOverride Function getPartecipanti() As List(Of Partecipante_gara)

    ''' <summary>
    ''' The base constructor stores _Manifestazione before getgara is called on it.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal pOrdinamento As commonObj.Partecipante_Sort.enuSortOrder)
        MyBase.New(pManifestazione)

        _gara = _Manifestazione.getgara(pGaraID)
        _Ordinamento = pOrdinamento

    End Sub

    ''' <summary>
    ''' The short header shows the race's short title instead of the event's.
    ''' </summary>
    Protected Overrides Sub Add_IntestazioneBreve()
        _ResultsData.Add("@@INTBREVE.", New SubstDataElement(_gara.IntBreve))

    End Sub

    ''' <summary>
    ''' Loads the list, adds column titles, then adds one set of keys per participant and returns
    ''' the last row number, which equals the participant count (0 when empty).
    ''' </summary>
    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer

        Dim _intNumeroPartecipanti As Integer

        Dim myDictionary As Dizionario


        myDictionary = New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)

        ' Must run before anything reads _Partecipanti.
        getListaPartecipanti()  'imposta _Partecipanti e _Ordinamento

        _ResultsData.Add("@@GARA.", New SubstDataElement(_gara.Intestazione))


        Dim numPartecipanti As Integer

        numPartecipanti = _Partecipanti.Count

        ' A start list is titled with the Ordine label; any other ordering is titled with
        ' Risultati and also gets a position column title.
        If _Ordinamento = Partecipante_Sort.enuSortOrder.byOrdineEntrata Then
            _ResultsData.Add("@@STARTLIST.", New SubstDataElement(myDictionary.Ordine))
        Else
            _ResultsData.Add("@@STARTLIST.", New SubstDataElement(myDictionary.Risultati))
            _ResultsData.Add("@@TCLA.", New SubstDataElement(myDictionary.TPOS))

        End If

        _ResultsData.Add("@@TBIB.", New SubstDataElement(myDictionary.tBIB))


        Dim _numeri_Partecipante As Integer
        Dim _Partecipante As Partecipante_gara

        '-- PB e SB -- 
        Dim Tempo_PB As String = ""
        Dim Tempo_SB As String = ""

        Dim valore_PB As String = ""
        Dim valore_SB As String = ""


        '--- scarica dati partes
        '        

        For _numeri_Partecipante = 0 To _Partecipanti.Count - 1
            '----- NUMERO PARTECIPANTE.

            _intNumeroPartecipanti = _numeri_Partecipante + 1
            _Partecipante = _Partecipanti(_numeri_Partecipante)

            '-- gestione posizione in griglia 
            If _gara.IsCorsaLunga And MainForm.Prm_Generali.isPettoraleSeCorsaLunga Then
                ' In long races with the bib setting on, the grid position column shows the race
                ' identifier (bib); otherwise it shows the position in the turn.
                _ResultsData.Add("@@O." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.identificativoGara.Trim))

            Else
                _ResultsData.Add("@@O." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.PosizioneTurno.Trim))
            End If

            If Not _gara.IsCorsaLunga Then
                ' Reaction time is blank for long races.
                _ResultsData.Add("@@RT." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.React_Time.Trim))
            Else
                _ResultsData.Add("@@RT." & _intNumeroPartecipanti, New SubstDataElement(""))

            End If

            ' Athletes get three name formats; any other participant type has only "@@N.n", filled
            ' with the club's short name.
            If TypeOf _Partecipante Is commonObj.Atleta_Gara Then
                _ResultsData.Add("@@INOME_COGNOME." & _intNumeroPartecipanti, New SubstDataElement(DisplayDataManager.GetNCDefFmt(DirectCast(_Partecipante, Atleta_Gara).InizialiNome_Cognome)))
                _ResultsData.Add("@@CNOME_COGNOME." & _intNumeroPartecipanti, New SubstDataElement(DisplayDataManager.GetNCDefFmt(DirectCast(_Partecipante, Atleta_Gara).Nome_Cognome)))
                _ResultsData.Add("@@N." & _intNumeroPartecipanti, New SubstDataElement(DisplayDataManager.GetNCDefFmt(DirectCast(_Partecipante, Atleta_Gara).Nominativo_Setting)))

            Else
                _ResultsData.Add("@@N." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.SocDescrizioneAbbreviata))

            End If

            If MainForm.Prm_Generali.MostraBandiere Then
                ' Flag path and nation code are added only when flags are enabled.
                _ResultsData.Add("@@BANDIERE." & _intNumeroPartecipanti, New SubstDataElement(SubstDataElement.DataElementTypeEnum.imagePath, Get_ImgBandiere_FilePath(_Partecipante.Squadra)))
                _ResultsData.Add("@NAZ." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.Squadra))
            End If

            _ResultsData.Add("@@S." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.SocDescrizioneAbbreviata))
            _ResultsData.Add("@@SQ." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.Squadra))
            _ResultsData.Add("@@SD." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.SocDescrizione))
            _ResultsData.Add("@@SE." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.SocDescrizione))
            _ResultsData.Add("@@IG." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.identificativoGara))
            _ResultsData.Add("@@R." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.SocCodRegione))

            '-- PB e SB -- 
            Tempo_PB = ""
            ' These labels are set only when a value exists, so they are reset for each row to
            ' keep a previous row's "PB:" off a row that has no PB.
            Tempo_SB = ""
            valore_PB = ""
            valore_SB = ""

            valore_PB = _Partecipante.PersonalBest.Trim
            valore_SB = _Partecipante.SeasonBest.Trim

            If valore_PB <> "" Then Tempo_PB = "PB:"
            If valore_SB <> "" Then Tempo_SB = "SB:"

            ' PB "10.50" gives "@@PB:.n" = "PB:", "@@PBEST.n" = "10.50" and "@@PBPBEST.n" =
            ' "PB:10.50"; a blank PB leaves all three empty.
            _ResultsData.Add("@@PB:." & _intNumeroPartecipanti, New SubstDataElement(Tempo_PB))
            _ResultsData.Add("@@PBEST." & _intNumeroPartecipanti, New SubstDataElement(valore_PB))
            _ResultsData.Add("@@SB:." & _intNumeroPartecipanti, New SubstDataElement(Tempo_SB))
            _ResultsData.Add("@@SBEST." & _intNumeroPartecipanti, New SubstDataElement(valore_SB))
            _ResultsData.Add("@@PBPBEST." & _intNumeroPartecipanti, New SubstDataElement(Tempo_PB & valore_PB))
            _ResultsData.Add("@@SBSBEST." & _intNumeroPartecipanti, New SubstDataElement(Tempo_SB & valore_SB))

            '---- gestione valore di clayt e presazione 
            If _Ordinamento = Partecipante_Sort.enuSortOrder.byOrdineEntrata Then
                ' Start lists show the DNS field in the performance column.
                _ResultsData.Add("@@P." & _intNumeroPartecipanti, New SubstDataElement(_Partecipante.DNS))

            Else

                ' Results show either the classification type or the performance, as chosen by
                ' DisplayTipoClOrPrestazione.
                _ResultsData.Add("@@P." & _intNumeroPartecipanti, New SubstDataElement(Gara.DisplayTipoClOrPrestazione(_Partecipante.TipoCL.Trim, _Partecipante.Prestazione.prestazione, MainForm.Prm_Lingua.DefaultLanguage)))

                ' VB's And binds tighter than Or, so this reads Lancio_Lungo Or Lancio_Peso Or
                ' (Sprint_Flying And Vento <> "N"); the two throwing types add wind without
                ' checking Vento.
                If _gara.TipoGaraE = Gara.TipoGaraEnum.Lancio_Lungo _
                    Or _gara.TipoGaraE = Gara.TipoGaraEnum.Lancio_Peso _
                    Or _gara.TipoGaraE = Gara.TipoGaraEnum.Sprint_Flying And _gara.Vento <> "N" Then
                    ' The per-row wind value is read by casting the performance to
                    ' cPrestazioneLancioLungoPeso.
                    _ResultsData.Add("@@V." & _intNumeroPartecipanti, New SubstDataElement(DirectCast(_Partecipante.Prestazione, cPrestazioneLancioLungoPeso).Vento))
                End If
            End If

        Next

        ' Last 1-based row number; GetData stores it in rows and in "@@GRD_MAXROWS.".
        Return _intNumeroPartecipanti
    End Function


    ''' <summary>
    ''' Sets _Partecipanti: fetches it, drops unranked rows for cross-country or road races, then
    ''' sorts it.
    ''' </summary>
    Private Sub getListaPartecipanti()
        Dim Piazzamento As String = ""

        _Partecipanti = getPartecipanti()

            '- 20140704 campestre - eliminazione di tutti i partecipanti che non danno luogo a punteggio 
            '                         questi partecipanti sono quelli che anche senza averlo accertato 
            '                         sono arrivati dopo i classificati award 
            If _Ordinamento = Partecipante_Sort.enuSortOrder.byPrestazione Or _Ordinamento = Partecipante_Sort.enuSortOrder.byClassifica_ChampionshipScore Then
                ' AndAlso stops before the DirectCast unless the race is a non-relay running race.
                ' The filter runs only when ordering by performance or championship score.
                If _gara.IsGaraCorsa AndAlso Not _gara.IsStaffetta AndAlso DirectCast(_gara, commonObj.GaraCorsa).IsCampestreStrada Then
                Dim _nPart As Partecipante_gara
                Dim NewParts As New List(Of Partecipante_gara)

                '-- 20140721 campestre alla sola classifica pubblicate 
                For Each _nPart In _Partecipanti
                    ' Championship ordering keeps rows with a Classifica; performance ordering
                    ' keeps rows with a Classificaf. Rows where that field is blank are dropped.
                    If _Ordinamento = Partecipante_Sort.enuSortOrder.byClassifica_ChampionshipScore Then
                        Piazzamento = _nPart.Classifica.Trim
                    Else
                        Piazzamento = _nPart.Classificaf.Trim
                    End If
                    If Piazzamento <> "" Then
                        NewParts.Add(_nPart)
                    End If
                Next
                ' The filtered copy replaces the list; in other cases the fetched list is used as
                ' it is.
                _Partecipanti = NewParts
            End If
        End If

        Select Case _Ordinamento
            ' Every ordering sorts with the same comparer; performance ordering of running races
            ' and relays also gets a provisional ranking.
            Case Partecipante_Sort.enuSortOrder.byPrestazione
                _Partecipanti.Sort(New Partecipante_Sort(_Ordinamento))
                If _gara.IsGaraCorsa Or _gara.IsStaffetta Then
                    _Partecipanti = SetClassificaIstantanea(_Partecipanti)
                End If
            Case Else
                _Partecipanti.Sort(New Partecipante_Sort(_Ordinamento))
        End Select

    End Sub

End Class


''' <summary>
''' Gestione dei dati di testata per tutti i display 
''' Classe astratta, non istanziabile
''' </summary>
''' <remarks></remarks>
Public MustInherit Class DisplayLogic
    ''' <summary>
    ''' Event whose header fields fill the common keys.
    ''' </summary>
    Protected _Manifestazione As commonObj.Manifestazione
    ''' <summary>
    ''' One dictionary reused by every GetData call; the caller gets this same instance, which the
    ''' next call clears.
    ''' </summary>
    Protected _ResultsData As Dictionary(Of String, commonObj.SubstDataElement)

    ''' <summary>
    ''' Row count from the last int_getData call.
    ''' </summary>
    Public rows As Integer = 0

    ''' <summary>
    ''' Medal image file names returned for places 1 to 3.
    ''' </summary>
    Const Oroimage As String = "medaglia-Oro.png"
    Const Argimage As String = "medaglia-Argento.png"
    Const Broimage As String = "medaglia-Bronzo.png"



    ''' <summary>
    ''' The dictionary is created once here and reused by every later GetData call.
    ''' </summary>
    Public Sub New(ByVal p_Manifestazione As commonObj.Manifestazione)

        Me._Manifestazione = p_Manifestazione
        _ResultsData = New Dictionary(Of String, SubstDataElement)

    End Sub

    Protected Overridable Sub Add_IntestazioneBreve()
        _ResultsData.Add("@@INTBREVE.", New SubstDataElement(_Manifestazione.intestazione2))

    End Sub

    Protected Overridable Sub Add_Descrizione()

        _ResultsData.Add("@@DESCRIZIONE.", New SubstDataElement(_Manifestazione.intestazione1))
    End Sub

    ''' <summary>
    ''' metodo per le sostituzioni comuni a tutti i display 
    ''' la classe derivata deve richiamare quorirorè
    ''' 
    ''' </summary>
    ''' <param name="p_Manifestazione"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetData(ByVal p_Manifestazione As Manifestazione) As Dictionary(Of String, SubstDataElement)
        ' Clearing first lets the same keys be added again on each call without a duplicate-key
        ' exception.
        _ResultsData.Clear()

        _ResultsData.Add("@@LOC.", New SubstDataElement(_Manifestazione.Località))

        Add_Descrizione()
        Add_IntestazioneBreve()

        ' Any exception on this add is swallowed, and "@@DESCRIZIONELOC." is then simply absent.
        Try
            _ResultsData.Add("@@DESCRIZIONELOC.", New SubstDataElement(_Manifestazione.intestazione1 & " - " & _Manifestazione.Località))
        Catch ex As Exception

        End Try

        _ResultsData.Add("@@INTESTAZIONE1.", New SubstDataElement(_Manifestazione.intestazione1))
        _ResultsData.Add("@@INTESTAZIONE2.", New SubstDataElement(_Manifestazione.intestazione2))
        _ResultsData.Add("@@INTESTAZIONE3.", New SubstDataElement(_Manifestazione.intestazione3))
        _ResultsData.Add("@@DATAINIZIO.", New SubstDataElement(_Manifestazione.datainizio))
        _ResultsData.Add("@@DATAFINE.", New SubstDataElement(_Manifestazione.DataFine))
        _ResultsData.Add("@@ORGANIZZAZIONE.", New SubstDataElement(_Manifestazione.Organizzazione))
        _ResultsData.Add("@@SPONSOR.", New SubstDataElement(_Manifestazione.sponsor))
        _ResultsData.Add("@@LOCALITA.", New SubstDataElement(_Manifestazione.Località))
        _ResultsData.Add("@@ELABORAZIONE.", New SubstDataElement(_Manifestazione.ElaborazioneCronometraggio))

        ' Subclass rows are added after the header keys; a negative result suppresses
        ' "@@GRD_MAXROWS.".
        rows = int_getData(_Manifestazione)
        If rows >= 0 Then _ResultsData.Add("@@GRD_MAXROWS.", New SubstDataElement(rows))

        Return _ResultsData
    End Function

    ''' <summary>
    ''' sottoclasse obbligatoriamente implementata
    ''' sostituzione dati
    ''' </summary>
    ''' <param name="_Manifestazione"></param>
    ''' <returns>Numero di righe data inserite nella griglia</returns>
    ''' <remarks></remarks>

    Protected Overridable Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer

        ' Screens without a grid report one row.
        Return 1

    End Function

    ''' <summary>
    ''' funzione di restituzione dell'immagine per il c
    ''' </summary>
    ''' <param name="posizione"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Get_Medaglia_Filepath(ByVal posizione As String) As String
        ' Only places 1, 2 and 3 map to a medal file name; any other number or a non-numeric text
        ' returns "".
        Dim intPosizione As Integer = 0

        ' Integer.TryParse accepts surrounding spaces, so a padded ranking such as " 2" parses to
        ' 2 and returns the silver image.
        If Integer.TryParse(posizione, intPosizione) Then
            Select Case intPosizione
                Case Is = 1 : Return Oroimage
                Case Is = 2 : Return Argimage
                Case Is = 3 : Return Broimage
                Case Else : Return ""

            End Select
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' restituisce file bandiere con il codice nazione
    ''' </summary>
    ''' <param name="CodiceNazione"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Get_ImgBandiere_FilePath(ByVal CodiceNazione As String) As String
        ' Flag folder: a template path "C:\T" gives "C:\T\..\bandiere_jpg\", so "FRA" becomes
        ' "C:\T\..\bandiere_jpg\FRA.jpg".
        Dim _imgfilepath As String = MainForm.Prm_Template.HtmlTemplatePath

        If Not _imgfilepath.EndsWith("\") Then _imgfilepath = _imgfilepath & "\"
        _imgfilepath = _imgfilepath & "..\bandiere_jpg\"

        If MainForm.Prm_Generali.MostraBandiere Then

            ' A code with no matching file falls back to the "ITA" flag.
            If Not System.IO.File.Exists(_imgfilepath & CodiceNazione & ".jpg") Then CodiceNazione = "ITA"
            Return _imgfilepath & CodiceNazione & ".jpg"
        Else
            ' Flags disabled returns "", which the caller passes on as the image path.
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Needs at least three entries in pgara._RK.Records, since indexes 0 to 2 are read whenever
    ''' records are enabled.
    ''' </summary>
    Public Sub ReplaceDRecords(ByVal pgara As Gara)
        If MainForm.Prm_Record.IsRecordEnabled Then
            ' R + 1 numbers the keys 1 to 3, so "@@DTR1." and "@@DRK1." come from Records(0).
            For R As Integer = 0 To 2
                _ResultsData.Add("@@DTR" & R + 1 & ".", New commonObj.SubstDataElement(pgara._RK.Records(R).TipoRecord))
                _ResultsData.Add("@@DRK" & R + 1 & ".", New commonObj.SubstDataElement(pgara._RK.Records(R).Prestazione))
            Next R
        End If
    End Sub

    ''' <summary>
    ''' Default layout file name, overridable per display.
    ''' </summary>
    Protected Overridable Function GetXMLTemplateFileName() As String

        Return "DefaultLayer.xml"

    End Function

    ''' <summary>
    ''' Builds a provisional ranking only when the first row has a blank Classifica; otherwise the
    ''' list is returned unchanged.
    ''' </summary>
    Protected Overridable Function SetClassificaIstantanea(ByVal p_Partecipanti As List(Of Partecipante_gara)) As List(Of Partecipante_gara)
        If p_Partecipanti.Count > 0 AndAlso p_Partecipanti(0).Classifica.Trim = "" Then

            Dim _idx As Integer
            Dim _posizione As Integer
            Dim _valore_precedente As String
            Dim _Piazzamento_precedente As String
            Dim _classificato As Integer

            ' The list is sorted in place, and the ranks below follow this order.
            p_Partecipanti.Sort(New commonObj.Partecipante_Sort(commonObj.Partecipante_Sort.enuSortOrder.byPosizioneValidaPrestazione))

            _posizione = 0 : _valore_precedente = "" : _Piazzamento_precedente = "" : _classificato = 0

            For _idx = 0 To p_Partecipanti.Count - 1
                ' A row whose trimmed performance and Piazzamento both match the previous row
                ' shares its rank.
                If _valore_precedente = p_Partecipanti(_idx).Prestazione.prestazione.Trim _
                    And _Piazzamento_precedente = p_Partecipanti(_idx).Piazzamento.Trim Then

                    '-- piazzamento uguale al precedente
                Else
                    '--- incremento anche la possizione
                    _classificato += 1
                    _posizione += 1

                    _valore_precedente = p_Partecipanti(_idx).Prestazione.prestazione.Trim
                    _Piazzamento_precedente = p_Partecipanti(_idx).Piazzamento.Trim

                End If


                ' Ranks are dense and padded to two characters: performances 10.1, 10.1, 10.3 with
                ' the same Piazzamento give " 1", " 1", " 2".
                p_Partecipanti(_idx).Classifica = _classificato.ToString.PadLeft(2)

            Next

        End If
        Return p_Partecipanti

    End Function
End Class


''' <summary>
''' Sends Trace output to a file when created.
''' </summary>
Public Class tracetofile

    Public Sub New()

        Dim mystream As System.IO.Stream

        ' Relative path, so the file lands in the current directory; File.Create empties any
        ' existing file.
        mystream = System.IO.File.Create("TraceOutput.txt")
        Dim myTextListener As New System.Diagnostics.TextWriterTraceListener(mystream)
        ' Clearing first removes every earlier listener, so Trace output goes only to this file.
        Trace.Listeners.Clear()
        Trace.Listeners.Add(myTextListener)

    End Sub


End Class

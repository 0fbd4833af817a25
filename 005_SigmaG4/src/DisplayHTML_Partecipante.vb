' Builds the HTML shown for one competitor's result in a single round. The second base constructor
' resolves the race, the round and the competitor by bib, and each subclass fills the template
' tags for one kind of event. High jump lists the heights with the attempts made at each and can
' run over several pages. Throws, running and relay results fit on one page. Each subclass splits
' its replacements between FirstTimeReplaces and EveryPagesReplaces and joins the template folder
' prefix with the file name stored at construction.
Imports System

'''=============================================================================================================
'''****** DisplayHTMLData_Partecipante
'''
'''
'''     
'''=============================================================================================================
Public Class DisplayHTMLData_Partecipante
    Inherits DisplayHtmlData

    Private Const MAx_Detail_Alto As Integer = 6

    Protected _Gara As Gara

    Protected _Singoloevento As SingoloEvento

    Protected _EventoId As IndiceEvento

    Protected _templateFileName As String

    Protected _Pettorale As String

    Protected _Partecipante As Partecipante_gara
    ''' <summary>
    ''' Builds from a participant already in hand. The bib is taken from p rather than from
    ''' PettoraleAtleta, the race is looked up by Garaid converted to a string, and no round is set,
    ''' so _EventoId and _Singoloevento stay Nothing.
    ''' </summary>
    Sub New(pManifestazione As Manifestazione, HTmlDisplayDelegate As Interfaces.DisplayHtml,
                    PettoraleAtleta As String, pTemplateFileName As String, p As Partecipante_gara, Garaid As Integer, TitoloTurno As String, pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        _EventoId = Nothing
        _Singoloevento = Nothing
        _templateFileName = pTemplateFileName
        _Pettorale = p.identificativoGara
        _Gara = pManifestazione.getgara(CStr(Garaid))
        _Partecipante = p
    End Sub
    ''' <summary>
    ''' Builds from a round index. The race comes from the index's GaraID and the round from the
    ''' event, and only then is the participant found in that round by bib. Every subclass here uses
    ''' this constructor, so _Singoloevento is set for them.
    ''' </summary>
    Sub New(pManifestazione As Manifestazione, HTmlDisplayDelegate As Interfaces.DisplayHtml,
                    pTemplateFileName As String, PettoraleAtleta As String, pEventoId As IndiceEvento, pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        _EventoId = pEventoId
        _templateFileName = pTemplateFileName
        _Pettorale = PettoraleAtleta
        _Gara = pManifestazione.getgara(pEventoId.GaraID)
        _Singoloevento = _Manifestazione.GetSingoloEventoFromIndiceEvento(pEventoId)
        _Partecipante = _Singoloevento.GetPartecipanteByPettorale(_Pettorale)
    End Sub
End Class


'''=============================================================================================================
'''****** DisplayHTMLData_Partecipante_Prestazioni_Alto
''' Classe per il dispaly delle prestazioni degli atleti di una gara di salto in alto
'''
'''     
'''=============================================================================================================
Public Class DisplayHTMLData_Partecipante_Prestazioni_Alto
    Inherits DisplayHTMLData_Partecipante

    ''' <summary>
    ''' The same race as _Gara, typed as a high-jump race; assigned in InitMaxPages.
    ''' </summary>
    Private _GaraAlto As GaraAlto

    ''' <summary>
    ''' Heights to show, each carrying the athlete's attempt group in nulli; at most six entries,
    ''' filled by GetNumberofPrestazioni.
    ''' </summary>
    Private _Progressione_Atleta() As Progressione


    Sub New(pManifestazione As Manifestazione, HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                    pTemplateFileName As String, PettoraleAtleta As String, pEventoId As IndiceEvento, pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pTemplateFileName, PettoraleAtleta, pEventoId, pDisplayInfo)

    End Sub
    ''' <summary>
    ''' I records = N. delle progressioni + 
    '''              Nr degli "XXX" = Scr: non prese nel salto
    '''              "-"            = validi
    '''              "O"            = ok
    '''              ""             = salti ancora da fare                                                     
    '''    Reale limite consigliato di record visibili 4 
    ''' </summary>
    ''' <returns></returns>
    Protected Overrides Function InitMaxPages() As Integer
        ' _Gara must be a GaraAlto at run time for this conversion to succeed. This call also
        ' fills _Progressione_Atleta, so it has to run before EveryPagesReplaces reads that array.
        _GaraAlto = _Gara

        Dim nrprestazioni As Integer = GetNumberofPrestazioni()

        Return CalculatePages(nrprestazioni, _MaxRows)
    End Function
    ''' <summary>
    ''' Splits the athlete's attempt string into three-character groups, one per height, and pairs
    ''' them in order with the race's list of heights. It stores the pairs in _Progressione_Atleta
    ''' and returns how many were kept.
    ''' </summary>
    Private Function GetNumberofPrestazioni() As Integer

        Dim i As Integer, ix As Integer
        Dim xxxTrovato As Boolean
        Dim maxXXX As Integer
        Dim temppren As String
        Dim Temppren2 As String
        Dim gggg As cPrestazioneAlto
        Dim TempArrayAppoggio As Progressione()

        ' Heights for this round type and for the athlete's progression group, in the order they
        ' are jumped.
        Dim TempProgressioni As List(Of Progressione) = _GaraAlto.GetProgressione(_Singoloevento.TipoChar, CType(_Partecipante.Prestazione, cPrestazioneAlto).GruppoProgressione)

        gggg = _Partecipante.Prestazione

        Temppren2 = gggg.Progressioni



        temppren = Temppren2


        maxXXX = 0
        Dim _Detail(maxXXX) As String

        ' For 'O  XO ' (6 characters) the loop reads 'O  ' at i=0 and 'XO ' at i=3. At i=6,
        ' Substring(6) gives '' and the loop exits. A final group may be shorter than three
        ' characters.
        For i = 0 To Temppren2.Length Step 3
            If Temppren2.Length >= 3 Then
                If i + 3 < Temppren2.Length Then
                    temppren = Temppren2.Substring(i, 3)
                Else
                    temppren = Temppren2.Substring(i)
                End If
            Else
                ' A string shorter than three characters is taken whole; the loop bound is then
                ' below 3, so only i=0 runs.
                temppren = Temppren2
            End If

            If temppren = "" Then Exit For
            ReDim Preserve _Detail(maxXXX)
            _Detail(maxXXX) = temppren

            maxXXX = maxXXX + 1
        Next i

        ' Unless the last group is 'XXX', an empty group is appended for the next height still to
        ' jump. In the example, _Detail becomes 'O  ', 'XO ', '' and ix is 2. An empty attempt
        ' string ends up as a single empty group.
        If _Detail(_Detail.Length - 1) = "XXX" Then
            xxxTrovato = True
        Else
            ReDim Preserve _Detail(maxXXX)
            _Detail(maxXXX) = ""
            maxXXX = maxXXX + 1
        End If

        ix = _Detail.Length - 1

        maxXXX = 0
        ReDim TempArrayAppoggio(maxXXX)
        ' Each height takes the group with the same index. The loop stops after ix+1 heights, so
        ' only the heights attempted, plus the next one when added, are shown.
        For Each item As Progressione In TempProgressioni
            ReDim Preserve TempArrayAppoggio(maxXXX)
            TempArrayAppoggio(maxXXX) = item
            TempArrayAppoggio(maxXXX).nulli = _Detail(maxXXX)

            maxXXX = maxXXX + 1
            If maxXXX > ix Then
                Exit For
            End If
        Next
        ' Only the last six rows are kept: with nine rows StartIndex is 3, and rows 3 to 8 remain.
        If TempArrayAppoggio.Length > 6 Then
            Dim StartIndex As Integer = TempArrayAppoggio.Length - 6
            ReDim _Progressione_Atleta(5)

            For i = 0 To 5
                _Progressione_Atleta(i) = TempArrayAppoggio(StartIndex + i)

            Next
        Else
            _Progressione_Atleta = TempArrayAppoggio

        End If
        Return _Progressione_Atleta.Length

    End Function
    ''' <summary>
    ''' Competitor, club, rank, race, round and record tags are replaced once here, because they are
    ''' the same on every page.
    ''' </summary>
    Protected Overrides Function FirstTimeReplaces(pTemplateBuffer As String) As String
        'Inserimento nelle label dle competitor
        Dim lTemplateBuffer As String = pTemplateBuffer
        'Tags di riga
        lTemplateBuffer = Replace(lTemplateBuffer, "@@INOME_COGNOME.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).InizialiNome_Cognome))
        lTemplateBuffer = Replace(lTemplateBuffer, "@@CNOME_COGNOME.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nome_Cognome))
        lTemplateBuffer = Replace(lTemplateBuffer, "@@IG.", _Partecipante.identificativoGara)
        lTemplateBuffer = Replace(lTemplateBuffer, "@@PARTEC.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nominativo_Setting))


        ' Tags end in a dot, so '@@S.' matches neither '@@SD.' nor '@@SQ.'.
        lTemplateBuffer = Replace(lTemplateBuffer, "@@SQ.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.Squadra)
        'Scrittura in stringa del nome codice IOC della societa'
        lTemplateBuffer = Replace(lTemplateBuffer, "@@S.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizioneAbbreviata)
        'Scrittura in stringa del nome esteso della societa'
        lTemplateBuffer = Replace(lTemplateBuffer, "@@SD.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizione)
        'Scrittura in stringa della classifica 
        lTemplateBuffer = Replace(lTemplateBuffer, "@@Z.", Gara.displayTipoClOrPrestazione(_Partecipante.TipoCL, _Partecipante.Classifica))
        ' '@@P.' shows the overall performance and '@@Z.' the rank; both are formatted through
        ' displayTipoClOrPrestazione with the participant's TipoCL.
        lTemplateBuffer = Replace(lTemplateBuffer, "@@P.", Gara.displayTipoClOrPrestazione(_Partecipante.TipoCL, _Partecipante.Prestazione.prestazione))
        lTemplateBuffer = Replace(lTemplateBuffer, "@@GARA", _Gara.Intestazione)
        ' _Singoloevento is always set by the constructor this class uses, so the round
        ' description is available.
        lTemplateBuffer = Replace(lTemplateBuffer, "@@TURNO", _Singoloevento.Descrizione)

        lTemplateBuffer = ReplaceDRecords(lTemplateBuffer, _Gara)


        Return lTemplateBuffer

    End Function

    Protected Overrides Function EveryPagesReplaces(pTemplateBuffer As String) As String
        Dim lTemplateBuffer As String = pTemplateBuffer

        Dim item As Integer
        'Loop di caricamento
        Dim Riga As Integer = ((_CurrPage - 1) * _MaxRows)

        ' Slots are numbered per page from 1 and read index item + Riga. The bound runs to
        ' _MaxRows - 1, so _MaxRows slots are filled or blanked.
        For item = 0 To _MaxRows - 1
            ' With _MaxRows 4 and six rows, page 2 has Riga 4: slots 1 and 2 get rows 4 and 5, and
            ' slots 3 and 4 are blanked.
            If Riga + item < _Progressione_Atleta.Length Then
                lTemplateBuffer = Replace(lTemplateBuffer, "@@MS" & item + 1 & ".", _Progressione_Atleta(item + Riga).Misura)
                lTemplateBuffer = Replace(lTemplateBuffer, "@@PR" & item + 1 & ".", _Progressione_Atleta(item + Riga).nulli)

            Else
                lTemplateBuffer = Replace(lTemplateBuffer, "@@MS" & item + 1 & ".", "")
                lTemplateBuffer = Replace(lTemplateBuffer, "@@PR" & item + 1 & ".", "")

            End If
        Next
        'Cancellazione dei campi vuoti
        For item = 1 To 6
            ' Clears any '@@MS' and '@@PR' tags numbered 2 to 7 that are still in the buffer.
            lTemplateBuffer = Replace(lTemplateBuffer, "@@MS" & item + 1 & ".", "")
            lTemplateBuffer = Replace(lTemplateBuffer, "@@PR" & item + 1 & ".", "")
        Next

        Return lTemplateBuffer
    End Function

    ''' <summary>
    ''' Template path is the caller's prefix followed by the file name given at construction.
    ''' </summary>
    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        Return pTemplateFileName & _templateFileName

    End Function

End Class

'''=============================================================================================================
'''****** DisplayHTMLData_Partecipante_Prestazioni_Lancio
''' Classe per il dispaly delle prestazioni degli atleti di una gara di lancio
'''
'''     
'''=============================================================================================================
Public Class DisplayHTMLData_Partecipante_Prestazioni_Lancio
    Inherits DisplayHTMLData_Partecipante

#Region "Proprieta' internali"
    ''' <summary>
    ''' Exposes the participant as an Atleta_Gara; the conversion fails at run time if the
    ''' participant is of another type.
    ''' </summary>
    Public ReadOnly Property Atleta_gara As Atleta_Gara
        Get
            Return _Partecipante

        End Get
    End Property

    ''' <summary>
    ''' The athlete's performance as a throw result, giving access to the per-throw arrays used in
    ''' EveryPagesReplaces.
    ''' </summary>
    Public ReadOnly Property Prestazione_Lancio As cPrestazioneLancioLungoPeso
        Get
            Return Atleta_gara.Prestazione
        End Get

    End Property
#End Region


#Region "Construction"

    Sub New(pManifestazione As Manifestazione, HTmlDisplayDelegate As Interfaces.DisplayHtml, _
            pTemplateFileName As String, PettoraleAtleta As String, pEventoId As IndiceEvento, pDisplayInfo As HTMLDisplayInfo)
        MyBase.new(pManifestazione, HTmlDisplayDelegate, pTemplateFileName, PettoraleAtleta, pEventoId, pDisplayInfo)


    End Sub
#End Region
    ''' <summary>
    ''' Every page shows the whole series of throws, so there is one page.
    ''' </summary>
    Protected Overrides Function InitMaxPages() As Integer
        Return 1
    End Function
    ''' <summary>
    ''' Only the race, round and record tags are replaced once; the competitor tags are handled in
    ''' EveryPagesReplaces.
    ''' </summary>
    Protected Overrides Function FirstTimeReplaces(pTemplateBuffer As String) As String
        'Inserimento nelle label dle competitor
        Dim lTemplateBuffer As String = pTemplateBuffer
        lTemplateBuffer = Replace(lTemplateBuffer, "@@GARA", _Gara.Intestazione)
        lTemplateBuffer = Replace(lTemplateBuffer, "@@TURNO", _Singoloevento.Descrizione)
        lTemplateBuffer = ReplaceDRecords(lTemplateBuffer, _Gara)
        Return lTemplateBuffer

    End Function

    ''' <summary>
    ''' Competitor, club and rank tags are refilled for each page, together with the per-throw
    ''' results.
    ''' </summary>
    Protected Overrides Function EveryPagesReplaces(pTemplateBuffer As String) As String
        Dim lTemplateBuffer As String = pTemplateBuffer

        'Loop di caricamento
        lTemplateBuffer = Replace(lTemplateBuffer, "@@INOME_COGNOME.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).InizialiNome_Cognome))
        lTemplateBuffer = Replace(lTemplateBuffer, "@@CNOME_COGNOME.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nome_Cognome))
        lTemplateBuffer = Replace(lTemplateBuffer, "@@IG.", _Partecipante.identificativoGara)
        lTemplateBuffer = Replace(lTemplateBuffer, "@@PARTEC.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nominativo_Setting))

        lTemplateBuffer = Replace(lTemplateBuffer, "@@S.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizioneAbbreviata)
        'Scrittura in stringa del nome esteso della societa'
        lTemplateBuffer = Replace(lTemplateBuffer, "@@SD.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizione)
        lTemplateBuffer = Replace(lTemplateBuffer, "@@SQ.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.Squadra)

        'Scrittura in stringa della classifica 
        lTemplateBuffer = Replace(lTemplateBuffer, "@@Z.", Gara.displayTipoClOrPrestazione(Atleta_gara.TipoCL, _Partecipante.Classifica))
        lTemplateBuffer = Replace(lTemplateBuffer, "@@P.", Gara.displayTipoClOrPrestazione(Atleta_gara.TipoCL, _Partecipante.Prestazione.prestazione))


        Dim i As Integer

        ' Index 0 of the per-throw arrays is skipped. Throw i fills '@@Pi.' with its measure and
        ' '@@Vi.' with its wind, so with arrays of length 7 tags 1 to 6 are filled. '@@P.' was
        ' already replaced above and cannot match '@@P1.'. _Vento must be at least as long as
        ' _Prestazioni.
        For i = 1 To Prestazione_Lancio._Prestazioni.Length - 1

            lTemplateBuffer = Replace(lTemplateBuffer, "@@P" & i & ".", Prestazione_Lancio._Prestazioni(i).Trim())
            lTemplateBuffer = Replace(lTemplateBuffer, "@@V" & i & ".", Prestazione_Lancio._Vento(i).Trim())

        Next i

        Return lTemplateBuffer
    End Function


    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        Return pTemplateFileName & _templateFileName

    End Function

End Class
'''=============================================================================================================
'''****** DisplayHTMLData_Partecipante_Prestazioni_Corsa
''' Classe per il dispaly delle prestazioni degli atleti di una gara di corsa e fondo
''' 
'''     
'''=============================================================================================================
Public Class DisplayHTMLData_Partecipante_Prestazioni_Corsa
    Inherits DisplayHTMLData_Partecipante


    Sub New(pManifestazione As Manifestazione, HTmlDisplayDelegate As Interfaces.DisplayHtml, pTemplateFileName As String, PettoraleAtleta As String, pEventoId As IndiceEvento, pDisplayInfo As HTMLDisplayInfo)
        MyBase.new(pManifestazione, HTmlDisplayDelegate, pTemplateFileName, PettoraleAtleta, pEventoId, pDisplayInfo)

    End Sub

    ''' <summary>
    ''' The whole result fits on one page.
    ''' </summary>
    Protected Overrides Function InitMaxPages() As Integer
        Return 1
    End Function

    ''' <summary>
    ''' Every tag is filled here once; EveryPagesReplaces leaves the buffer unchanged.
    ''' </summary>
    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String
        Dim TemplateBuffer As String
        Dim Buffer As String
        TemplateBuffer = templatebff
        TemplateBuffer = Replace(TemplateBuffer, "@@GARA", _Gara.Intestazione)
        TemplateBuffer = Replace(TemplateBuffer, "@@INOME_COGNOME.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).InizialiNome_Cognome))
        'Scrittura in stringa del nome proprio dell'atleta
        TemplateBuffer = Replace(TemplateBuffer, "@@CNOME_COGNOME.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nome_Cognome))

        TemplateBuffer = Replace(TemplateBuffer, "@@IG.", _Partecipante.identificativoGara)
        TemplateBuffer = Replace(TemplateBuffer, "@@PARTEC.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nominativo_Setting))

        TemplateBuffer = Replace(TemplateBuffer, "@@S.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizioneAbbreviata)
        TemplateBuffer = Replace(TemplateBuffer, "@@SD.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizione)
        TemplateBuffer = Replace(TemplateBuffer, "@@SQ.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.Squadra)
        ' '@@R.' gets the club's region code.
        TemplateBuffer = Replace(TemplateBuffer, "@@R.", _Partecipante.SocCodRegione)

        TemplateBuffer = Replace(TemplateBuffer, "@@P.", Gara.displayTipoClOrPrestazione(_Partecipante.TipoCL.Trim(), _Partecipante.Prestazione.prestazione))
        ' The rank text is built first so that its value can decide how the rank area is shown.
        Buffer = Gara.displayTipoClOrPrestazione(_Partecipante.TipoCL.Trim(), _Partecipante.Classifica)
        ' Val reads the leading number. A rank such as '3' keeps the text and removes the
        ' TKN_RANK1 and TKN_RANK2 tokens from the template. A '0', or text not starting with a
        ' digit, gives 0, and the rank is left empty.
        If Val(Buffer) = 0 Then
            Buffer = ""
        Else
            TemplateBuffer = TemplateBuffer.Replace(TKN_RANK1, "")
            TemplateBuffer = TemplateBuffer.Replace(TKN_RANK2, "")
        End If

        'Scrittura in stringa della classifica 
        TemplateBuffer = Replace(TemplateBuffer, "@@Z.", Buffer)

        'Scrittura in stringa del nome vero della gara
        TemplateBuffer = Replace(TemplateBuffer, "@@GARA", _Gara.Intestazione)
        'Scrittura in stringa della data della gara, riferita al turno
        TemplateBuffer = Replace(TemplateBuffer, "@@TURNO", _Singoloevento.Descrizione)

        TemplateBuffer = ReplaceDRecords(TemplateBuffer, _Gara)

        Return TemplateBuffer
    End Function

    ''' <summary>
    ''' Nothing depends on the page, since there is only one page.
    ''' </summary>
    Protected Overrides Function EveryPagesReplaces(ByVal TemplateBuffer As String) As String

        Return TemplateBuffer
    End Function

    ''' <summary>
    ''' Template path is the caller's prefix followed by the file name given at construction.
    ''' </summary>
    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        Return pTemplateFileName & _templateFileName

    End Function


End Class
'''=============================================================================================================
'''****** DisplayHTMLData_Partecipante_Prestazioni_staffetta
''' Classe per il dispaly delle prestazioni delle squadre di una gara a staffetta
''' 
'''     
'''=============================================================================================================
Public Class DisplayHTMLData_Partecipante_Prestazioni_staffetta
    Inherits DisplayHTMLData_Partecipante

    ''' <summary>
    ''' The team identifier is passed on as the bib, so the base constructor finds the relay team in
    ''' the round by that value.
    ''' </summary>
    Sub New(pManifestazione As Manifestazione, HTmlDisplayDelegate As Interfaces.DisplayHtml, pTemplateFileName As String, IdPartecipante As String, pEventoId As IndiceEvento, pDisplayInfo As HTMLDisplayInfo)
        MyBase.new(pManifestazione, HTmlDisplayDelegate, pTemplateFileName, IdPartecipante, pEventoId, pDisplayInfo)
    End Sub

    Protected Overrides Function InitMaxPages() As Integer
        Return 1
    End Function

    ''' <summary>
    ''' Fills the relay team's tags once; the team's club data takes the place of an athlete's name.
    ''' </summary>
    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String
        Dim TemplateBuffer As String
        Dim Buffer As String
        TemplateBuffer = templatebff

        TemplateBuffer = Replace(TemplateBuffer, "@@GARA", _Gara.Intestazione)
        TemplateBuffer = Replace(TemplateBuffer, "@@IG.", _Partecipante.identificativoGara)
        ' For a relay, @@PARTEC. shows the team description; @@SD. and the athlete's name
        ' (@@CNOME_COGNOME.) are left empty.
        TemplateBuffer = Replace(TemplateBuffer, "@@PARTEC.", _Partecipante.SocDescrizione)

        'Scrittura in stringa della societa'
        TemplateBuffer = Replace(TemplateBuffer, "@@S.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizioneAbbreviata)
        TemplateBuffer = Replace(TemplateBuffer, "@@SD.", "")
        TemplateBuffer = Replace(TemplateBuffer, "@@CNOME_COGNOME.", "")
        TemplateBuffer = Replace(TemplateBuffer, "@@SQ.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.Squadra)
        ' '@@R.' gets the club's region code.
        TemplateBuffer = Replace(TemplateBuffer, "@@R.", _Partecipante.SocCodRegione)


        TemplateBuffer = Replace(TemplateBuffer, "@@P.", Gara.displayTipoClOrPrestazione(_Partecipante.TipoCL.Trim(), _Partecipante.Prestazione.prestazione))
        Buffer = Gara.displayTipoClOrPrestazione(_Partecipante.TipoCL.Trim(), _Partecipante.Classifica)
        ' Same rank rule as for running: a leading number of 0 empties the rank, while a nonzero
        ' rank removes the TKN_RANK1 and TKN_RANK2 tokens.
        If Val(Buffer) = 0 Then
            Buffer = ""
        Else
            TemplateBuffer = TemplateBuffer.Replace(TKN_RANK1, "")
            TemplateBuffer = TemplateBuffer.Replace(TKN_RANK2, "")
        End If

        'Scrittura in stringa della classifica 
        TemplateBuffer = Replace(TemplateBuffer, "@@Z.", Buffer)

        'Scrittura in stringa del nome vero della gara
        TemplateBuffer = Replace(TemplateBuffer, "@@GARA", _Gara.Intestazione)
        'Scrittura in stringa della data della gara, riferita al turno
        TemplateBuffer = Replace(TemplateBuffer, "@@TURNO", _Singoloevento.Descrizione)

        TemplateBuffer = ReplaceDRecords(TemplateBuffer, _Gara)

        Return TemplateBuffer
    End Function

    ''' <summary>
    ''' Nothing depends on the page, since there is only one page.
    ''' </summary>
    Protected Overrides Function EveryPagesReplaces(ByVal TemplateBuffer As String) As String

        Return TemplateBuffer
    End Function

    ''' <summary>
    ''' Template path is the caller's prefix followed by the file name given at construction.
    ''' </summary>
    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        Return pTemplateFileName & _templateFileName

    End Function


End Class

''' <summary>
''' Fills an HTML template with a paged list of a race's participants. The constructor looks up the
''' race in the event by id and stores the sort order and template name. InitMaxPages loads the list
''' through the abstract getPartecipanti, may filter, sort and renumber it, and returns the page
''' count. FirstTimeReplaces puts in the race header once, and EveryPagesReplaces fills the numbered
''' row placeholders for the page in _CurrPage. Only InitMaxPages fills _Partecipanti, so it has to
''' run before any per-page replacement; the subclasses supply the list and add phase or podium
''' placeholders.
''' </summary>
Public MustInherit Class DisplayHtmlData_Partecipanti
    Inherits DisplayHtmlData
    ''' <summary>
    ''' Race resolved once in the constructor; its type flags decide the filtering, the renumbering
    ''' and which placeholders get values.
    ''' </summary>
    Protected _gara As Gara
    ''' <summary>
    ''' Built by InitMaxPages and indexed by page offset in EveryPagesReplaces; Nothing until
    ''' InitMaxPages has run.
    ''' </summary>
    Protected _Partecipanti As List(Of Partecipante_gara)
    Protected _Ordinamento As Partecipante_Sort.enuSortOrder
    ''' <summary>
    ''' Template file name, appended to the base path in GetHtmlTemplateFileName.
    ''' </summary>
    Protected _Filename As String
    ''' <summary>
    ''' Source of the rows; called once in each InitMaxPages run, and the result is then filtered or
    ''' sorted in place.
    ''' </summary>
    Protected MustOverride Function getPartecipanti() As List(Of Partecipante_gara)
    ''' <summary>
    ''' Convenience overload that takes the rows per page from My.Settings.VideoRows.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione, _
           ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml, _
          ByVal pGaraId As String, _
          ByVal pOrdinamento As Partecipante_Sort.enuSortOrder, _
          ByVal TemplateFileName As String, ByVal pDisplayInfo As HTMLDisplayInfo)
        Me.New(pManifestazione, My.Settings.VideoRows, HTmlDisplayDelegate, pGaraId, pOrdinamento, TemplateFileName, pDisplayInfo)
    End Sub
    ''' <summary>
    ''' The base constructor receives the event, delegate, row count and display info.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pMaxRows As Integer, _
                   ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                  ByVal pGaraID As String, ByVal pOrdinamento As Partecipante_Sort.enuSortOrder, _
                  ByVal TemplateFileName As String, ByVal pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pMaxRows, pDisplayInfo)
        ' This relies on _Manifestazione having been set by MyBase.New, which is why it comes
        ' after that call.
        _gara = _Manifestazione.getgara(pGaraID)
        _Ordinamento = pOrdinamento
        _Filename = TemplateFileName
    End Sub
    ''' <summary>
    ''' Plain concatenation with no separator inserted, e.g. "tpl\" + "lista.htm" gives
    ''' "tpl\lista.htm", so the argument has to end with one already.
    ''' </summary>
    Protected Overrides Function GetHtmlTemplateFileName(pTemplateFileName As String) As String
        Return pTemplateFileName + _Filename
    End Function

    Protected Overrides Function InitMaxPages() As Integer
        Dim tmp As String = ""
        _Partecipanti = getPartecipanti()
        ' Filtering applies only to ranking orders on running races that are not relays and whose
        ' GaraCorsa flag marks them as cross-country or road.
        If _Ordinamento = Partecipante_Sort.enuSortOrder.Classifica Or _
            _Ordinamento = Partecipante_Sort.enuSortOrder.Classificaf Then
            If _gara.isGaraCorsa Then
                If Not (_gara.isStaffetta) Then
                    ' The cast relies on isGaraCorsa having been true just above.
                    If CType(_gara, GaraCorsa).isCampestreStrada Then
                        Dim lstPartecipanti1 As List(Of Partecipante_gara) = New List(Of Partecipante_gara)
                        For Each p As Partecipante_gara In _Partecipanti
                            If _Ordinamento = Partecipante_Sort.enuSortOrder.Classificaf Then
                                tmp = p.Classifica.Trim
                            Else
                                tmp = p.Classificaf.Trim
                            End If
                            ' Entries whose checked ranking text is blank after trimming are
                            ' dropped, so they take no row and count toward no page.
                            If tmp <> "" Then
                                lstPartecipanti1.Add(p)
                            End If
                        Next
                        ' Only the reference changes; the list returned by getPartecipanti is left
                        ' unfiltered.
                        _Partecipanti = lstPartecipanti1
                    End If
                End If
            End If
        End If
        ' Only the Classifica order is sorted here; every other order keeps the order
        ' getPartecipanti returned.
        Select Case _Ordinamento
            Case Partecipante_Sort.enuSortOrder.Classifica
                _Partecipanti.Sort(New Partecipante_Sort(_Ordinamento))
                ' Renumbering is limited to race type codes "1" and "6".
                If _gara.TipoGara = "1" Or _gara.TipoGara = "6" Then
                    If _Partecipanti.Count > 0 Then
                        ' Only the first entry after sorting is tested: if its Classifica is
                        ' blank, the list is re-sorted with the Staffetta order and every entry
                        ' gets a freshly computed rank.
                        If _Partecipanti(0).Classifica.Trim = "" Then
                            _Partecipanti.Sort(New Partecipante_Sort(Partecipante_Sort.enuSortOrder.Staffetta))
                            ' Ris is the rank of the current tie run. prest and Pos start empty,
                            ' so a first entry with blank performance and blank placement leaves
                            ' Ris at 0 and is ranked " 0".
                            Dim Ris As Integer = 0
                            Dim prest As String = ""
                            Dim Pos As String = ""
                            Dim Progressivo As Integer = 0
                            For j As Integer = 0 To _Partecipanti.Count - 1
                                Progressivo += 1
                                ' Every entry is renumbered. Entries in a run with equal
                                ' performance and placement share the running count taken at
                                ' the first entry of the run.
                                ' Example: 10.50/1, 10.50/1, 10.70/2 gives " 1", " 1", "
                                ' 3". PadLeft(2) aligns ranks 1 to 9 only.
                                If prest <> _Partecipanti(j).Prestazione.prestazione.Trim Or _
                                    Pos <> _Partecipanti(j).Piazzamento.Trim Then
                                    Ris = Progressivo
                                    prest = _Partecipanti(j).Prestazione.prestazione.Trim
                                    Pos = _Partecipanti(j).Piazzamento.Trim
                                End If
                                ' Overwrites whatever Classifica text the entry held before.
                                _Partecipanti(j).Classifica = Ris.ToString.PadLeft(2)
                            Next
                        End If
                    End If
                End If
        End Select
        ' The page count is based on the final list length, so entries removed by the filter also
        ' reduce the pages.
        Return CalculatePages(_Partecipanti.Count, _MaxRows)
    End Function

    ''' <summary>
    ''' Only the race header token; the subclasses add their own header tokens after calling this.
    ''' </summary>
    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String
        Dim ris As String = Replace(templatebff, "@@GARA", _gara.Intestazione)
        Return ris
    End Function

    ''' <summary>
    ''' Fills the row slots of the current page and leaves non-row tokens for the callers.
    ''' </summary>
    Protected Overrides Function EveryPagesReplaces(TemplateBuffer As String) As String
        Dim Index As Integer
        Dim ris As String = TemplateBuffer
        ' Pages are 1-based: page 2 with 10 rows gives startIndex 10, so slots 1 to 10 show
        ' entries 10 to 19.
        Dim startIndex As Integer = (_CurrPage - 1) * _MaxRows
        Dim partecipante As Partecipante_gara
        ' Slot numbers restart at 1 on each page. The trailing dot in every token keeps "@@O1."
        ' from matching inside "@@O10.".
        For i As Integer = startIndex To startIndex + (_MaxRows - 1)
            Index = i - startIndex + 1
            ' Slots past the end of the list lose their tokens, but the RIGA comment markers stay,
            ' so the empty row remains commented out in the HTML.
            If i >= _Partecipanti.Count Then
                ris = Replace(ris, "@@O" & Index & ".", "")
                ris = Replace(ris, "@@N" & Index & ".", "")
                ris = Replace(ris, "@@S" & Index & ".", "")
                ris = Replace(ris, "@@R" & Index & ".", "")
                ris = Replace(ris, "@@Z" & Index & ".", "")
                ris = Replace(ris, "@@P" & Index & ".", "")
            Else
                partecipante = _Partecipanti.Item(i)
                ' Removing both markers uncomments a row that the template wraps as "<!--@RIGAn."
                ' ... "@RIGAn-->".
                ris = Replace(ris, "<!--@RIGA" & Index & ".", "")
                ris = Replace(ris, "@RIGA" & Index & "-->", "")
                ' Long races show the entry's race identifier in @@O; other races show its heat
                ' position.
                If _gara.IsCorsaLunga Then
                    ris = Replace(ris, "@@O" & Index & ".", partecipante.identificativoGara.Trim)
                Else
                    ris = Replace(ris, "@@O" & Index & ".", partecipante.PosizioneTurno.Trim)
                End If
                ris = Replace(ris, "@@O" & Index & ".", partecipante.PosizioneTurno.Trim)
                ' Athletes get three name formats through GetNCDefFmt; any other entry has its
                ' name tokens cleared and shows the society abbreviation as its name.
                If TypeOf (partecipante) Is Atleta_Gara Then
                    ris = Replace(ris, "@@INOME_COGNOME" & Index & ".", GetNCDefFmt(CType(partecipante, Atleta_Gara).InizialiNome_Cognome))
                    ris = Replace(ris, "@@CNOME_COGNOME" & Index & ".", GetNCDefFmt(CType(partecipante, Atleta_Gara).Nome_Cognome))
                    ris = Replace(ris, "@@N" & Index & ".", GetNCDefFmt(CType(partecipante, Atleta_Gara).Nominativo_Setting))
                Else
                    ris = Replace(ris, "@@INOME_COGNOME" & Index & ".", "")
                    ris = Replace(ris, "@@CNOME_COGNOME" & Index & ".", "")
                    ris = Replace(ris, "@@N" & Index & ".", partecipante.SocDescrizioneAbbreviata)
                End If
                ' The flag HTML from GetHtmlBandiere is put in front of the team or society text
                ' in the S, SQ and SD tokens.
                ris = Replace(ris, "@@S" & Index & ".", GetHtmlBandiere(partecipante.Squadra) & partecipante.SocDescrizioneAbbreviata)
                ris = Replace(ris, "@@SQ" & Index & ".", GetHtmlBandiere(partecipante.Squadra) & partecipante.Squadra)
                ris = Replace(ris, "@@SD" & Index & ".", GetHtmlBandiere(partecipante.Squadra) & partecipante.SocDescrizione)
                ris = Replace(ris, "@@R" & Index & ".", partecipante.SocCodRegione)

                ' In starting-list order @@P shows the DNS field and the wind column is cleared.
                If _Ordinamento = Partecipante_Sort.enuSortOrder.Partenza Then
                    ris = Replace(ris, "@@V" & Index & ".", "")
                    ris = Replace(ris, "@@P" & Index & ".", partecipante.DNS)
                Else
                    ' The @@P text comes from Gara.displayTipoClOrPrestazione, given the trimmed
                    ' TipoCL and the raw performance.
                    ris = Replace(ris, "@@P" & Index & ".", Gara.displayTipoClOrPrestazione(partecipante.TipoCL.Trim, partecipante.Prestazione.prestazione))
                    ' Wind is shown for discus and shot, and for long jump unless the race's Vento
                    ' is "N". The cast to cPrestazioneLancioLungoPeso relies on those races
                    ' storing that performance type.
                    If _gara.TipoGaraE = Gara.TipoGaraEnum.disco Or _
                             _gara.TipoGaraE = Gara.TipoGaraEnum.peso Or _
                             (_gara.TipoGaraE = Gara.TipoGaraEnum.lungo And Not _gara.Vento = "N") Then
                        ris = Replace(ris, "@@V" & Index & ".", CType(partecipante.Prestazione, cPrestazioneLancioLungoPeso).Vento & "&nbsp")
                    Else
                        ris = Replace(ris, "@@V" & Index & ".", "")
                    End If
                End If
            End If
        Next
        Return ris
    End Function
End Class

''' <summary>
''' Variant for a single phase of the race: adds the phase description, records and the
''' final-ranking column on top of the base rows.
''' </summary>
Public Class DisplayHtmlData_Partecipanti_fase
    Inherits DisplayHtmlData_Partecipanti
    ''' <summary>
    ''' Phase taken from _gara.Fasi by index in the constructor.
    ''' </summary>
    Private _Fase As Fase
    Public Sub New(ByVal pManifestazione As Manifestazione, _
                    ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                    ByVal pGaraId As String, ByVal pFaseIDn As Integer, _
                    ByVal pOrdinamento As Partecipante_Sort.enuSortOrder, _
                    ByVal TemplateFileName As String, ByVal pDisplayInfo As HTMLDisplayInfo)
        Me.New(pManifestazione, My.Settings.VideoRows, HTmlDisplayDelegate, pGaraId, pFaseIDn, pOrdinamento, TemplateFileName, pDisplayInfo)
    End Sub
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pMaxRows As Integer, _
                    ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                    ByVal pGaraID As String, _
                    ByVal pFaseIDn As Integer, _
                    ByVal pOrdinamento As Partecipante_Sort.enuSortOrder, _
                    ByVal TemplateFileName As String, ByVal pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, pMaxRows, HTmlDisplayDelegate, pGaraID, pOrdinamento, TemplateFileName, pDisplayInfo)
        ' This has to follow MyBase.New, which is where _gara is looked up.
        _Fase = _gara.Fasi(pFaseIDn)
    End Sub

    ''' <summary>
    ''' After the race header, it adds the phase description and the race records through
    ''' ReplaceDRecords.
    ''' </summary>
    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String
        Dim ris As String = MyBase.FirstTimeReplaces(templatebff)
        ris = Replace(ris, "@@TURNO", _Fase.Descrizione)
        ris = ReplaceDRecords(ris, _gara)
        Return ris
    End Function

    ''' <summary>
    ''' The rows come from the phase's final-ranking list, not from the whole race.
    ''' </summary>
    Protected Overrides Function getPartecipanti() As List(Of Partecipante_gara)
        Return _Fase.GetPartecipanti_ClassificaF()
    End Function
    Protected Overrides Function EveryPagesReplaces(TemplateBuffer As String) As String
        Dim Index As Integer
        Dim ris As String = MyBase.EveryPagesReplaces(TemplateBuffer)
        Dim startIndex As Integer = (_CurrPage - 1) * _MaxRows
        Dim partecipante As Partecipante_gara


        ris = Replace(ris, "@@V.", "")
        For i As Integer = startIndex To startIndex + (_MaxRows - 1)
            Index = i - startIndex + 1
            If i >= _Partecipanti.Count Then
                ris = Replace(ris, "@@Z" & Index & ".", "")
            Else
                partecipante = _Partecipanti.Item(i)
                ' A record placeholder is replaced only for entries with a non-blank record text.
                If Not partecipante.record.Trim = "" Then
                    ris = replaceRecord(ris, Index, partecipante.record.Trim)
                End If
                ' Val gives 0 for a blank or non-numeric TipoCL, so those entries show
                ' Classificaf. A numeric code such as "2" gives 2, and the rank is blanked.
                If Not (Val(partecipante.TipoCL) = 0) Then
                    ris = Replace(ris, "@@Z" & Index & ".", "")
                Else
                    ris = Replace(ris, "@@Z" & Index & ".", partecipante.Classificaf)
                End If
            End If
        Next
        Return ris
    End Function
End Class


''' <summary>
''' Podium variant: it always uses the Classificaf order, limits the list through _MaxItems, and
''' marks the first three places with medal images.
''' </summary>
Public Class DisplayHtmlData_Partecipanti_fase_Podio
    Inherits DisplayHtmlData_Partecipanti
    ''' <summary>
    ''' Upper bound passed on to GetPartecipanti_ClassificaF_Podio.
    ''' </summary>
    Private _MaxItems As Integer
    Public Sub New(ByVal pManifestazione As Manifestazione, _
                    ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                    ByVal pGaraID As String, ByVal TemplateFileName As String, _
                    ByVal pMaxItems As Integer, ByVal pDisplayInfo As HTMLDisplayInfo)
        ' Passing Classificaf means the base InitMaxPages blank-ranking filter also applies to
        ' individual cross-country and road races here.
        MyBase.New(pManifestazione, My.Settings.VideoRows, HTmlDisplayDelegate, pGaraID, _
                   Partecipante_Sort.enuSortOrder.Classificaf, TemplateFileName, pDisplayInfo)
        _MaxItems = pMaxItems
    End Sub
    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String
        Dim ris As String = MyBase.FirstTimeReplaces(templatebff)
        ris = Replace(ris, "@@GARA", _gara.Intestazione)
        Return ris
    End Function

    ''' <summary>
    ''' The event builds the podium list for this race, capped at _MaxItems entries.
    ''' </summary>
    Protected Overrides Function getPartecipanti() As List(Of Partecipante_gara)
        Return _Manifestazione.GetPartecipanti_ClassificaF_Podio(_gara, _MaxItems)
    End Function
    Protected Overrides Function EveryPagesReplaces(TemplateBuffer As String) As String
        Dim Index As Integer
        Dim ris As String = TemplateBuffer
        Dim startIndex As Integer = (_CurrPage - 1) * _MaxRows
        Dim partecipante As Partecipante_gara
        For i As Integer = startIndex To startIndex + (_MaxRows - 1)
            Index = i - startIndex + 1
            If i >= _Partecipanti.Count Then
                ris = Replace(ris, "@@O" & Index & ".", "")
                ris = Replace(ris, "@@N" & Index & ".", "")
                ris = Replace(ris, "@@S" & Index & ".", "")
                ris = Replace(ris, "@@SQ" & Index & ".", "")
                ris = Replace(ris, "@@SD" & Index & ".", "")
                ris = Replace(ris, "@@SE" & Index & ".", "")
                ris = Replace(ris, "@@R" & Index & ".", "")
                ris = Replace(ris, "@@Z" & Index & ".", "")
                ris = Replace(ris, "@@P" & Index & ".", "")
            Else
                partecipante = _Partecipanti.Item(i)
                ' Entries that Gara.IsOKforPodio rejects have every token cleared and keep their
                ' RIGA markers, so their row stays hidden like an empty slot.
                If Not Gara.IsOKforPodio(partecipante.TipoCL.Trim) Then
                    ris = Replace(ris, "@@O" & Index & ".", "")
                    ris = Replace(ris, "@@N" & Index & ".", "")
                    ris = Replace(ris, "@@S" & Index & ".", "")
                    ris = Replace(ris, "@@SQ" & Index & ".", "")
                    ris = Replace(ris, "@@SD" & Index & ".", "")
                    ris = Replace(ris, "@@SE" & Index & ".", "")
                    ris = Replace(ris, "@@R" & Index & ".", "")
                    ris = Replace(ris, "@@Z" & Index & ".", "")
                    ris = Replace(ris, "@@P" & Index & ".", "")
                Else
                    ris = Replace(ris, "<!--@RIGA" & Index & ".", "")
                    ris = Replace(ris, "@RIGA" & Index & "-->", "")
                    ris = Replace(ris, "@@O" & Index & ".", partecipante.PosizioneTurno.Trim)
                    ' Relays show team data in the name tokens. Every other race casts to
                    ' Atleta_Gara, so it relies on non-relay entries being athletes.
                    If _gara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
                        ris = Replace(ris, "@@INOME_COGNOME" & Index & ".", "")
                        ris = Replace(ris, "@@CNOME_COGNOME" & Index & ".", "")
                        ris = Replace(ris, "@@N" & Index & ".", partecipante.SocDescrizioneAbbreviata)
                        ris = Replace(ris, "@@S" & Index & ".", GetHtmlBandiere(partecipante.Squadra) & partecipante.SocDescrizioneAbbreviata)
                        ris = Replace(ris, "@@SQ" & Index & ".", GetHtmlBandiere(partecipante.Squadra) & partecipante.Squadra)
                        ris = Replace(ris, "@@SD" & Index & ".", GetHtmlBandiere(partecipante.Squadra) & partecipante.SocDescrizione)
                        ris = Replace(ris, "@@SE" & Index & ".", partecipante.SocDescrizione)
                    Else
                        ris = Replace(ris, "@@INOME_COGNOME" & Index & ".", GetNCDefFmt(CType(partecipante, Atleta_Gara).InizialiNome_Cognome))
                        ris = Replace(ris, "@@CNOME_COGNOME" & Index & ".", GetNCDefFmt(CType(partecipante, Atleta_Gara).Nome_Cognome))
                        ris = Replace(ris, "@@N" & Index & ".", GetNCDefFmt(CType(partecipante, Atleta_Gara).Nominativo_Setting))
                        ris = Replace(ris, "@@S" & Index & ".", GetHtmlBandiere(partecipante.Squadra) & partecipante.SocDescrizioneAbbreviata)
                        ris = Replace(ris, "@@SQ" & Index & ".", GetHtmlBandiere(partecipante.Squadra) & partecipante.Squadra)
                        ris = Replace(ris, "@@SD" & Index & ".", GetHtmlBandiere(partecipante.Squadra) & partecipante.SocDescrizione)
                        ris = Replace(ris, "@@SE" & Index & ".", partecipante.SocDescrizione)
                    End If
                    ris = Replace(ris, "@@R" & Index & ".", partecipante.SocCodRegione)
                    ris = Replace(ris, "@@P" & Index & ".", Gara.displayTipoClOrPrestazione(partecipante.TipoCL.Trim, partecipante.Prestazione.prestazione))
                    ' Same Val rule as in the phase view: a non-zero numeric TipoCL blanks the
                    ' rank.
                    If Not (Val(partecipante.TipoCL) = 0) Then
                        ris = Replace(ris, "@@Z" & Index & ".", "")
                    Else
                        ' The trimmed value selects the medal, so " 1" still matches "1", but the
                        ' untrimmed Classificaf is what gets printed after the image.
                        Dim tmp As String = partecipante.Classificaf.Trim
                        If tmp = "1" Then
                            ris = Replace(ris, "@@Z" & Index & ".", Oroimage & partecipante.Classificaf)
                        ElseIf tmp = "2" Then
                            ris = Replace(ris, "@@Z" & Index & ".", Argimage & partecipante.Classificaf)
                        ElseIf tmp = "3" Then
                            ris = Replace(ris, "@@Z" & Index & ".", Broimage & partecipante.Classificaf)
                        Else
                            ris = Replace(ris, "@@Z" & Index & ".", partecipante.Classificaf)
                        End If
                    End If
                End If
            End If
        Next
        Return ris
    End Function
End Class

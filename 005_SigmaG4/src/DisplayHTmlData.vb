' Builds the HTML pages for a results display by filling text tokens such as "@@GARA." in template
' files. Each class inherits a display base class and overrides its hooks: GetHtmlTemplateFileName
' picks the template, FirstTimeReplaces fills fixed header data, and EveryPagesReplaces fills data
' that depends on the page. Some classes also override InitMaxPages or getPartecipanti. The pages
' cover a plain image, a photo finish with paginated ranks, a combined-event presentation header,
' and two podium views of a single participant. Each replace step returns a new string, and later
' steps work on the result of earlier ones.
Imports System.Environment
Imports System.Runtime.InteropServices
Imports Sigma_G4.Interfaces
Imports System.Drawing.Imaging

''' <summary>
''' Shows one image in an HTML template. It has no per-page data, so EveryPagesReplaces returns the
''' buffer unchanged.
''' </summary>
Public Class DisplayHTMLData_Image
    Inherits DisplayHtmlData

    Private _Image_Filename As String
    Private _sfilename As String
    ''' <summary>
    ''' The caller gives the full template path and the image file name directly.
    ''' </summary>
    Public Sub New(ByVal pmanifestazione As Manifestazione, ByVal Filename As String, ByVal ImageFilename As String, ByVal HTmlDisplayDelegate As DisplayHtml)
        MyBase.New(pmanifestazione, HTmlDisplayDelegate)
        Me._sfilename = Filename
        Me._Image_Filename = ImageFilename
    End Sub
    ''' <summary>
    ''' Builds the template path by adding "\Image.htm" to the folder given in pTemplateFileName,
    ''' and uses ptext as the image file name.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal HTmlDisplayDelegate As DisplayHtml, ByVal pTemplateFileName As String, ByVal ptext As String, ByVal ptemplate As String, ByVal pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        Me._Image_Filename = ptext
        Me._sfilename = pTemplateFileName & "\Image.htm"
    End Sub
    ''' <summary>
    ''' Ignores its argument and returns the path stored by the constructor.
    ''' </summary>
    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        Return Me._sfilename
    End Function
    Protected Overrides Function FirstTimeReplaces(ByVal TemplateBuffer As String) As String
        ' The image name is inserted without quotes, unlike the photo-finish page, which wraps it
        ' in single quotes.
        Return TemplateBuffer.Replace("@@IMG.", Me._Image_Filename)
    End Function
    Protected Overrides Function EveryPagesReplaces(ByVal TemplateBuffer As String) As String
        Return TemplateBuffer
    End Function
End Class
''' <summary>
''' Photo-finish page for one event of a race: a header with the race, event and image, then rank
''' cells for the participants on the current page.
''' </summary>
Public Class Display_PhotoFinish
    Inherits DisplayHtmlData_Partecipanti
    Private _Photofinish_pathFile As String
    Private _sfilename As String
    Private _SingoloEvento As SingoloEvento
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal IdxEvento As IndiceEvento, ByVal HTmlDisplayDelegate As DisplayHtml, ByVal pTemplateFileName As String, ByVal pPhotofinish_pathFile As String, ByVal pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, IdxEvento.GaraID, Partecipante_Sort.enuSortOrder.Classifica, "PhotoFinish,htm", pDisplayInfo)
        Me._Photofinish_pathFile = pPhotofinish_pathFile
        Me._sfilename = pTemplateFileName

        ' Finds the event through the phase and event indices of IdxEvento. _gara is already set
        ' from GaraID by the base constructor, so both indices must exist in it.
        Me._SingoloEvento = Me._gara.Fasi(IdxEvento.FaseID).SingoliEventi(IdxEvento.EventoID)
    End Sub
    ''' <summary>
    ''' Rows come from the single event chosen in the constructor, not from the whole race.
    ''' </summary>
    Protected Overrides Function getPartecipanti() As System.Collections.Generic.List(Of Partecipante_gara)
        Return _SingoloEvento.Partecipanti
    End Function
    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        ' The stored _sfilename is added after the folder passed in.
        Return pTemplateFileName & Me._sfilename
    End Function
    Protected Overrides Function FirstTimeReplaces(ByVal templatebff As String) As String
        Dim res As String

        ' The base tokens are replaced first, then the tokens for this page.
        res = MyBase.FirstTimeReplaces(templatebff)

        res = Replace(res, "@@GARA.", _gara.Intestazione)
        res = Replace(res, "@@TURNO.", _SingoloEvento.Descrizione)
        ' Quoted with single quotes so the template can use the path directly as a string value.
        res = Replace(res, "@@IMG.", "'" & Me._Photofinish_pathFile & "'")
        ' Height and width of the video window's second layer, converted to text, so the template
        ' can size the image to the display area.
        res = Replace(res, "@HEIGHT.", MainForm.VideoWin.Layer2.Height)
        res = Replace(res, "@WIDTH.", MainForm.VideoWin.Layer2.Width)

        Return res
    End Function


    Protected Overrides Function EveryPagesReplaces(ByVal TemplateBuffer As String) As String
        Dim res As String
        Dim p As Partecipante_gara
        Dim first, last As Int32
        Dim zPos As Integer

        res = MyBase.EveryPagesReplaces(TemplateBuffer)

        ' Turns the 1-based page into a slice of the participant list. For example, page 2 with 10
        ' rows gives first = 10 and last = 19, which fill slots @@Z1. to @@Z10.
        first = (_CurrPage - 1) * _MaxRows
        last = first + _MaxRows - 1
        For i As Integer = first To last
            zPos = i - first + 1
            ' Slots past the end of the list are emptied, so a short last page shows no leftover
            ' tokens.
            If i >= _Partecipanti.Count Then
                res = Replace(res, "@@Z" & zPos & ".", "")
            Else
                p = _Partecipanti(i)
                ' A participant whose TipoCL has a nonzero numeric value gets an empty rank cell.
                ' The rank is shown only when Val of TipoCL is 0.
                If Val(p.TipoCL) <> 0 Then
                    res = Replace(res, "@@Z" & zPos & ".", "")
                Else
                    res = Replace(res, "@@Z" & zPos & ".", p.Classifica)
                End If

            End If

        Next

        Return res
    End Function
End Class

''' <summary>
''' Single-page presentation header for a combined event. The texts are passed in by the caller
''' rather than read from a race.
''' </summary>
Public Class DisplayHTMLData_Combinate_Presentazione
    Inherits DisplayHtmlData
    Private _FileName As String
    Private _Intestazione As String
    Private _IntestazioneBreve As String
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal HTmlDisplayDelegate As DisplayHtml, _
                   ByVal pIntestazione As String, ByVal pIntestazioneBreve As String, ByVal pTemplateFileName As String, ByVal pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)

        _FileName = pTemplateFileName
        _Intestazione = pIntestazione
        _IntestazioneBreve = pIntestazioneBreve
    End Sub

    Protected Overrides Function InitMaxPages() As Integer
        ' One page only, so no pagination takes place.
        Return 1
    End Function
    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        Return pTemplateFileName & Me._FileName
    End Function


    Protected Function getMedagliere() As List(Of Medagliere_Item)
        Return _Manifestazione.getMedagliere
    End Function

    Protected Overrides Function FirstTimeReplaces(ByVal templatebff As String) As String
        Dim res As String

        res = MyBase.FirstTimeReplaces(templatebff)

        res = Replace(res, "@@GARA.", _Intestazione)
        res = Replace(res, "@@INTBREVE.", _IntestazioneBreve)
        ' The code token is always emptied on this page.
        res = Replace(res, "@@CODICE.", "")
        Return res
    End Function
End Class

''' <summary>
''' Podium detail page for one participant. It uses the fixed template "Dettaglio_Atleta.htm" and
''' the dictionary's "Podio" text as the round description.
''' </summary>
Public Class DisplayHTMLData_DettaglioAtleta_Gara_Podio

    Inherits DisplayHTMLData_Partecipante

    Private _Descrizione As String

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal HTmlDisplayDelegate As DisplayHtml, ByVal pTemplateFileName As String, _
                    ByVal P As Partecipante_gara, ByVal IdGara As Integer, ByVal pDisplayInfo As HTMLDisplayInfo)
        ' The base receives the podium text from its own Dizionario instance. The same text is
        ' then stored again locally so that @@TURNO can be filled.
        MyBase.New(pManifestazione, HTmlDisplayDelegate, P.identificativoGara, pTemplateFileName, P, IdGara, New Dizionario(My.Settings.DefaultLanguage).Podio, _
                    pDisplayInfo)
        Dim D As New Dizionario(My.Settings.DefaultLanguage)
        _Descrizione = D.Podio
    End Sub
    Protected Overrides Function InitMaxPages() As Integer
        Return 1
    End Function
    Protected Overrides Function FirstTimeReplaces(ByVal pTemplateBuffer As String) As String
        Dim res As String
        res = pTemplateBuffer

        ' With no race loaded, the race heading is emptied and the participant is treated
        ' generically, using its Descrizione for the name tokens.
        If Not _Gara Is Nothing Then
            res = Replace(res, "@@GARA", _Gara.Intestazione)
        Else
            res = Replace(res, "@@GARA", "")
        End If
        res = Replace(res, "@@TURNO", _Descrizione)
        If Not _Gara Is Nothing Then
            ' Relay teams have no personal name, so the name-initial tokens are emptied and the
            ' society description is used as the participant text.
            If _Gara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
                res = Replace(res, "@@INOME_COGNOME.", "")
                res = Replace(res, "@@CNOME_COGNOME.", "")
                res = Replace(res, "@@IG.", _Partecipante.identificativoGara)
                res = Replace(res, "@@PARTEC.", _Partecipante.SocDescrizione)
                res = Replace(res, "@@S.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizioneAbbreviata)
                res = Replace(res, "@@SQ.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.Squadra)
                res = Replace(res, "@@SD.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizione)
                res = Replace(res, "@@SE.", _Partecipante.SocDescrizione)
            Else
                ' Outside relays the participant is cast to Atleta_Gara, so it must be an athlete
                ' or the cast fails.
                res = Replace(res, "@@INOME_COGNOME.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).InizialiNome_Cognome))
                res = Replace(res, "@@CNOME_COGNOME.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nome_Cognome))
                res = Replace(res, "@@IG.", _Partecipante.identificativoGara)
                res = Replace(res, "@@PARTEC.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nominativo_Setting))
                res = Replace(res, "@@S.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizioneAbbreviata)
                res = Replace(res, "@@SQ.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.Squadra)
                res = Replace(res, "@@SD.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizione)
                res = Replace(res, "@@SE.", _Partecipante.SocDescrizione)

            End If
        Else
            res = Replace(res, "@@INOME_COGNOME.", utils.GetNCDefFmt(_Partecipante.Descrizione))
            res = Replace(res, "@@CNOME_COGNOME.", utils.GetNCDefFmt(_Partecipante.Descrizione))
            res = Replace(res, "@@IG.", _Partecipante.identificativoGara)
            res = Replace(res, "@@PARTEC.", utils.GetNCDefFmt(_Partecipante.Descrizione))
            res = Replace(res, "@@S.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizioneAbbreviata)
            res = Replace(res, "@@SQ.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.Squadra)
            res = Replace(res, "@@SD.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizione)
            res = Replace(res, "@@SE.", _Partecipante.SocDescrizione)

        End If
        res = Replace(res, "@@RG.", _Partecipante.SocCodRegione)
        Return res
    End Function
    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        Return pTemplateFileName & "Dettaglio_Atleta.htm"
    End Function

End Class

''' <summary>
''' Podium page showing one participant's performance and rank. It decides between athlete and
''' non-athlete by the runtime type instead of by the race type.
''' </summary>
Public Class DisplayHTMLData_Partecipante_Prestazioni_Podio

    Inherits DisplayHTMLData_Partecipante

    Private _Descrizione As String

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal HTmlDisplayDelegate As DisplayHtml, ByVal pTemplateFileName As String, _
                    ByVal P As Partecipante_gara, ByVal pgaraId As Integer, ByVal pDisplayInfo As HTMLDisplayInfo)
        ' As in the detail page, the podium text goes to the base and is also kept locally for
        ' @@TURNO.
        MyBase.New(pManifestazione, HTmlDisplayDelegate, P.identificativoGara, pTemplateFileName, P, _
                    pgaraId, New Dizionario(My.Settings.DefaultLanguage).Podio, pDisplayInfo)
        Dim D As New Dizionario(My.Settings.DefaultLanguage)
        _Descrizione = D.Podio
    End Sub
    Protected Overrides Function InitMaxPages() As Integer
        Return 1
    End Function
    Protected Overrides Function FirstTimeReplaces(ByVal templatebff As String) As String
        Dim res As String
        Dim rank As String
        res = templatebff

        If Not _Gara Is Nothing Then
            res = Replace(res, "@@GARA", _Gara.Intestazione)
        Else
            res = Replace(res, "@@GARA", "")
        End If

        ' The type check avoids an invalid cast when the participant is not an athlete, for
        ' example a team.
        If TypeOf _Partecipante Is Atleta_Gara Then
            res = Replace(res, "@@INOME_COGNOME.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).InizialiNome_Cognome))
            res = Replace(res, "@@CNOME_COGNOME.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nome_Cognome))
            res = Replace(res, "@@IG.", _Partecipante.identificativoGara)
            res = Replace(res, "@@PARTEC.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nominativo_Setting))
        Else
            res = Replace(res, "@@INOME_COGNOME.", utils.GetNCDefFmt(_Partecipante.Descrizione))
            res = Replace(res, "@@CNOME_COGNOME.", utils.GetNCDefFmt(_Partecipante.Descrizione))
            res = Replace(res, "@@IG.", _Partecipante.identificativoGara)
            res = Replace(res, "@@PARTEC.", utils.GetNCDefFmt(_Partecipante.Descrizione))
        End If
        res = Replace(res, "@@S.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizioneAbbreviata)
        res = Replace(res, "@@SD.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizione)
        res = Replace(res, "@@SQ.", Me.GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.Squadra)

        res = Replace(res, "@@R.", _Partecipante.SocCodRegione)
        ' The displayed performance goes through displayTipoClOrPrestazione, together with the
        ' trimmed TipoCL classification code.
        res = Replace(res, "@@P.", Gara.displayTipoClOrPrestazione(_Partecipante.TipoCL.Trim, _Partecipante.Prestazione.prestazione))

        ' The rank follows the same rule. If its numeric value is 0 (for instance an empty or
        ' non-numeric result), the rank cell is emptied and the TKN_RANK1 and TKN_RANK2 markers
        ' stay in the page. A rank such as "3" removes both markers and writes "3" into @@Z..
        rank = Gara.displayTipoClOrPrestazione(_Partecipante.TipoCL.Trim, _Partecipante.Classificaf)
        If Val(rank) = 0 Then
            rank = ""
        Else
            res = res.Replace(TKN_RANK1, "")
            res = res.Replace(TKN_RANK2, "")
        End If
        res = Replace(res, "@@Z.", rank)

        If Not _Gara Is Nothing Then
            res = Replace(res, "@@GARA", _Gara.Intestazione)
        Else
            res = Replace(res, "@@GARA", "")
        End If
        res = Replace(res, "@@TURNO", _Descrizione)

        Return res
    End Function
    ''' <summary>
    ''' Nothing here depends on the page, so the buffer is returned unchanged.
    ''' </summary>
    Protected Overrides Function EveryPagesReplaces(ByVal TemplateBuffer As String) As String
        Dim res As String

        res = TemplateBuffer

        Return res
    End Function
    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        ' The template name comes from the value the base constructor stores in _templateFileName.
        Return pTemplateFileName & _templateFileName
    End Function

End Class

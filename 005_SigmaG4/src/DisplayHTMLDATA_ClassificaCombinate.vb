''' <summary>
''' Builds a paged HTML standings display from a list of Classifica_Combinate entries fetched for
''' one race id. The constructor loads the whole list once through _Manifestazione. The base
''' DisplayData then calls GetHtmlTemplateFileName, FirstTimeReplaces once and InitMaxPages, and
''' calls EveryPagesReplaces for every page it shows. FirstTimeReplaces fills the header
''' placeholders (description and race counts). EveryPagesReplaces fills or blanks the numbered row
''' placeholders for the current page's slice of the list.
''' </summary>
Public Class DisplayHTMLDATA_ClassificaCombinate
    Inherits DisplayHtmlData

    Private _GaraID As String
    Private _FileName As String
    Private _Descrizione As String
    Private _CombinateClassifica As List(Of Classifica_Combinate)
    ''' <summary>
    ''' Both counts are reset to empty in getClassifica and later compared as plain strings in
    ''' FirstTimeReplaces, so their values must come from the getClassifica call made in the
    ''' constructor.
    ''' </summary>
    Private _NumGareTot As String
    Private _NumGareDone As String

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml, ByVal pTemplateFileName As String, ByVal pGaraID As String, ByVal pDescrizione As String, ByVal pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        _GaraID = pGaraID
        _FileName = pTemplateFileName
        _Descrizione = pDescrizione
        ' The list has to exist before DisplayData runs, because InitMaxPages reads its Count the
        ' first time a page is built.
        _CombinateClassifica = getClassifica()
    End Sub
    Protected Overrides Function InitMaxPages() As Integer
        ' _MaxRows may already have been replaced by a ROWS marker in the template; for example,
        ' 25 entries at 10 rows give 3 pages, and an empty list gives 0 pages, so nothing is
        ' displayed.
        InitMaxPages = DisplayHtmlData.CalculatePages(_CombinateClassifica.Count, _MaxRows)
    End Function
    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        Return pTemplateFileName & _FileName
    End Function

    Protected Function getClassifica() As List(Of Classifica_Combinate)
        _NumGareTot = ""
        _NumGareDone = ""
        Return _Manifestazione.GetCombinate_Classifica(_GaraID, _NumGareTot, _NumGareDone)
    End Function

    Protected Overrides Function FirstTimeReplaces(ByVal templatebff As String) As String
        Dim d As Dizionario

        d = New Dizionario(My.Settings.DefaultLanguage)

        Dim s As String = MyBase.FirstTimeReplaces(templatebff)
        s = Replace(s, "@@DESCRIZIONE", _Descrizione, 1, -1, CompareMethod.Binary)
        ' This is a text comparison: when both counts hold the same text, including both empty,
        ' @@NGARE. is blanked; otherwise it becomes d.Dopo, the done count and d.Gare joined with
        ' no separator.
        If _NumGareDone = _NumGareTot Then
            s = Replace(s, "@@NGARE.", "", 1, -1, CompareMethod.Binary)
        Else
            s = Replace(s, "@@NGARE.", d.Dopo & _NumGareDone & d.Gare, 1, -1, CompareMethod.Binary)
        End If
        s = Replace(s, "@@TGARE.", _NumGareTot, 1, -1, CompareMethod.Binary)

        Return s

    End Function
    Protected Overrides Function EveryPagesReplaces(ByVal TemplateBuffer As String) As String
        Dim cb As Classifica_Combinate
        Dim IdxStart As Integer
        Dim IndexRow As Integer
        Dim StartIndex, EndIndex As Integer

        Dim s As String = TemplateBuffer
        ' Example: with _MaxRows 10 on page 2, StartIndex is 10 and EndIndex is 19, so list items
        ' 10 to 19 fill template rows 1 to 10.
        StartIndex = (_CurrPage - 1) * _MaxRows
        EndIndex = StartIndex + _MaxRows - 1

        IdxStart = StartIndex

        While IdxStart <= EndIndex
            ' indice riga: da 1 a _MaxRows in base all'indice progressivo in classifica
            IndexRow = IdxStart - StartIndex + 1

            ' Slots past the end of the list get their placeholders blanked, but they keep their
            ' @RIGA markers, so those rows stay inside an HTML comment; the trailing dot stops row
            ' 1's token from matching inside row 10's.
            If IdxStart >= _CombinateClassifica.Count Then
                s = Replace(s, "@@N" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@Z" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@P" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@S" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@SD" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@SQ" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@R" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
            Else
                cb = _CombinateClassifica(IdxStart)
                ' Removing both markers uncovers a row that the template keeps commented out until
                ' it has data.
                s = Replace(s, "<!--@RIGA" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary) 'Cancella la prima parte della riga commentata.
                s = Replace(s, "@RIGA" & CStr(IndexRow) & "-->", "", 1, -1, CompareMethod.Binary) 'Cancella la seconda parte della riga commentata (quella con la chiusura del commento).
                s = Replace(s, "@@Z" & CStr(IndexRow) & ".", cb.Combinata_Classifica, 1, -1, CompareMethod.Binary) 'Classifica
                s = Replace(s, "@@N" & CStr(IndexRow) & ".", utils.GetNCDefFmt(cb.Nominativo_Setting), 1, -1, CompareMethod.Binary) ' atleta
                s = Replace(s, "@@P" & CStr(IndexRow) & ".", cb.Combinata_Punti, 1, -1, CompareMethod.Binary) ' Punti
                ' @@SQ, @@SD and @@S all start with the flag image for cb.Squadra.Squadra and then
                ' add a different team text; the tokens differ before the row number, so replacing
                ' one never touches another.
                s = Replace(s, "@@SQ" & CStr(IndexRow) & ".", GetHtmlBandiere(cb.Squadra.Squadra) & cb.Squadra.Squadra, 1, -1, CompareMethod.Binary) 'Squadra
                s = Replace(s, "@@SD" & CStr(IndexRow) & ".", GetHtmlBandiere(cb.Squadra.Squadra) & cb.Squadra.SocDescrizione, 1, -1, CompareMethod.Binary) 'Squadra (Locale)
                s = Replace(s, "@@S" & CStr(IndexRow) & ".", GetHtmlBandiere(cb.Squadra.Squadra) & cb.Squadra.SocDescrizioneAbbreviata, 1, -1, CompareMethod.Binary) 'Squadra Abbreviata (Locale)
                s = Replace(s, "@@R" & CStr(IndexRow) & ".", cb.Squadra.SocCodRegione, 1, -1, CompareMethod.Binary) 'Regione
            End If
            IdxStart += 1
        End While

        Return s

    End Function

End Class

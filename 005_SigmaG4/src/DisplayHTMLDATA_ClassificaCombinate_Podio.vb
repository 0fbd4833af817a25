''' <summary>
''' Builds a paged HTML podium display for one race id from a list of Classifica_Combinate entries.
''' The constructor fetches the list once through _Manifestazione, using the race id and
''' _NumPremiati. The base DisplayData then calls GetHtmlTemplateFileName, FirstTimeReplaces once
''' and InitMaxPages, and calls EveryPagesReplaces for each page. EveryPagesReplaces fills the
''' numbered row placeholders and puts a medal image in front of ranks 1 to 3.
''' </summary>
Public Class DisplayHTMLDATA_ClassificaCombinate_Podio
    Inherits DisplayHtmlData

    Private _GaraID As String
    Private _FileName As String
    Private _Descrizione As String
    Private _CombinateClassifica As List(Of Classifica_Combinate)
    ''' <summary>
    ''' Passed with the race id to GetCombinate_Classifica_Podio; how it limits the list is decided
    ''' inside that method.
    ''' </summary>
    Private _NumPremiati As Integer

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml, ByVal pTemplateFileName As String, ByVal pGaraID As String, ByVal pDescrizione As String, ByVal pNumPremiati As Integer, ByVal pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        _GaraID = pGaraID
        _FileName = pTemplateFileName
        _Descrizione = pDescrizione
        _NumPremiati = pNumPremiati
        ' Loaded here because InitMaxPages needs the list's Count when DisplayData builds the
        ' first page.
        _CombinateClassifica = getClassifica()
    End Sub
    Protected Overrides Function InitMaxPages() As Integer
        ' The page count depends on _MaxRows after any ROWS marker in the template has been
        ' applied; an empty list gives 0 pages and nothing is shown.
        InitMaxPages = DisplayHtmlData.CalculatePages(_CombinateClassifica.Count, _MaxRows)
    End Function
    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        Return pTemplateFileName & _FileName
    End Function

    Protected Function getClassifica() As List(Of Classifica_Combinate)
        Return _Manifestazione.GetCombinate_Classifica_Podio(_GaraID, _NumPremiati)
    End Function

    Protected Overrides Function FirstTimeReplaces(ByVal templatebff As String) As String
        Dim s As String = MyBase.FirstTimeReplaces(templatebff)
        ' Only @@GARA is filled once here; this template receives no race-count placeholders.
        s = Replace(s, "@@GARA", _Descrizione, 1, -1, CompareMethod.Binary)
        Return s

    End Function


    Protected Overrides Function EveryPagesReplaces(ByVal TemplateBuffer As String) As String

        Dim cb As Classifica_Combinate
        Dim IdxStart As Integer
        Dim IndexRow As Integer
        Dim StartIndex, EndIndex As Integer
        Dim s As String = TemplateBuffer
        ' Example: on page 3 with _MaxRows 4, StartIndex is 8 and EndIndex is 11, so list items 8
        ' to 11 map to rows 1 to 4.
        StartIndex = (_CurrPage - 1) * _MaxRows
        EndIndex = StartIndex + _MaxRows - 1

        IdxStart = StartIndex

        While IdxStart <= EndIndex
            ' indice riga: da 1 a _MaxRows in base all'indice progressivo in classifica
            IndexRow = IdxStart - StartIndex + 1

            ' Rows with no entry only lose their placeholders; their @RIGA markers stay in place,
            ' so the row remains commented out in the page.
            If IdxStart >= _CombinateClassifica.Count Then
                s = Replace(s, "@@N" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@Z" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@P" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@S" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@R" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@SQ" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@SD" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
                s = Replace(s, "@@SE" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary)
            Else
                cb = _CombinateClassifica(IdxStart)
                ' Stripping both markers makes the row visible once it has an entry.
                s = Replace(s, "<!--@RIGA" & CStr(IndexRow) & ".", "", 1, -1, CompareMethod.Binary) 'Cancella la prima parte della riga commentata.
                s = Replace(s, "@RIGA" & CStr(IndexRow) & "-->", "", 1, -1, CompareMethod.Binary) 'Cancella la seconda parte della riga commentata (quella con la chiusura del commento).

                s = Replace(s, "@@N" & CStr(IndexRow) & ".", utils.GetNCDefFmt(cb.Nominativo_Setting), 1, -1, CompareMethod.Binary) ' atleta
                s = Replace(s, "@@P" & CStr(IndexRow) & ".", cb.Combinata_Punti, 1, -1, CompareMethod.Binary) ' Punti
                ' @@S here is the bare team code without a flag, while @@SQ and @@SD put the flag
                ' first; the trailing dot keeps @@S1. from matching @@S10.
                s = Replace(s, "@@S" & CStr(IndexRow) & ".", cb.Squadra.Squadra, 1, -1, CompareMethod.Binary) 'Squadra
                s = Replace(s, "@@R" & CStr(IndexRow) & ".", cb.Squadra.SocCodRegione, 1, -1, CompareMethod.Binary) 'Regione
                s = Replace(s, "@@SQ" & CStr(IndexRow) & ".", GetHtmlBandiere(cb.Squadra.Squadra) & cb.Squadra.Squadra, 1, -1, CompareMethod.Binary) 'Squadra (lungo)
                s = Replace(s, "@@SD" & CStr(IndexRow) & ".", GetHtmlBandiere(cb.Squadra.Squadra) & cb.Squadra.SocDescrizioneAbbreviata, 1, -1, CompareMethod.Binary) 'Descrizione Abbreviata
                s = Replace(s, "@@SE" & CStr(IndexRow) & ".", cb.Squadra.SocDescrizione, 1, -1, CompareMethod.Binary) 'Descrizione

                ' The rank is trimmed before the comparison, so " 2 " still matches "2"; ranks 1,
                ' 2 and 3 get Oroimage, Argimage and Broimage in front, and any other value is
                ' written without an image.
                Dim tmp As String = cb.Combinata_Classifica.Trim
                If tmp = "1" Then
                    s = Replace(s, "@@Z" & CStr(IndexRow) & ".", Oroimage & cb.Combinata_Classifica.Trim, 1, -1, CompareMethod.Binary) 'Classifica
                ElseIf tmp = "2" Then
                    s = Replace(s, "@@Z" & CStr(IndexRow) & ".", Argimage & cb.Combinata_Classifica.Trim, 1, -1, CompareMethod.Binary) 'Classifica
                ElseIf tmp = "3" Then
                    s = Replace(s, "@@Z" & CStr(IndexRow) & ".", Broimage & cb.Combinata_Classifica.Trim, 1, -1, CompareMethod.Binary) 'Classifica
                Else
                    s = Replace(s, "@@Z" & CStr(IndexRow) & ".", cb.Combinata_Classifica.Trim, 1, -1, CompareMethod.Binary) 'Classifica
                End If
            End If
            IdxStart += 1
        End While

        Return s

    End Function

End Class

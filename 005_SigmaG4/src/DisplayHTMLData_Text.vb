Public Class DisplayHTMLData_Text
    Inherits DisplayHtmlData
    Const TKN_TXTCOLOR As String = "@@TXTCOLOR."
    Const TKN_TXTFONTNAME As String = "@@TXTFONTNAME."
    Const TKN_TXTFONTSIZE As String = "@@TXTFONTSIZE."
    Const TKN_TXTBKCOLOR As String = "@@TXTBKCOLOR."
    Const TKN_TXTSPEED As String = "@@TXTSPEED."
    Const TKN_TXTLOOP As String = "@@TXTLOOP."
    Const TKN_SCROLL1 As String = "@@SCROLL1."
    Const TKN_SCROLL2 As String = "@@SCROLL2."

    ''' <summary>
    ''' Rows of the key text, split on line feed; any carriage return before a line feed stays at
    ''' the end of its row.
    ''' </summary>
    Private _Textrows As String()
    Private _filename As String
    Private _tasto As Prm_OpzioniTastiTestoLibero.Tasto

    Sub New(pManifestazione As Manifestazione, ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml, ByVal pTemplateFileName As String, ByVal ptasto As Prm_OpzioniTastiTestoLibero.Tasto, ByVal pDisplayInfo As HTMLDisplayInfo)

        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        Dim Testo As String = ""

        _tasto = ptasto
        ' A Template_HTML key names its own template file; every other key type uses
        ' pTemplateFileName from the caller.
        If _tasto.Tasto_Tipo = Prm_OpzioniTastiTestoLibero.Tasto_tipo.Template_HTML Then
            _filename = _tasto.Tasto_Filename
        Else
            _filename = pTemplateFileName
        End If


        Testo = _tasto.getText()

        ' Splitting an empty text still yields one empty row, so the row count is at least 1.
        _Textrows = Testo.Split(vbLf)
    End Sub

    Protected Overrides Function InitMaxPages() As Integer
        ' The page count is derived from the current number of text rows and the rows allowed per
        ' page.
        Return CalculatePages(_Textrows.Length, _MaxRows)
    End Function

    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        ' The file name is appended directly, so the prefix passed in must already end with any
        ' separator it needs.
        Return pTemplateFileName & _filename
    End Function

    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String
        Dim buffer As String, TextAlign As String
        Dim buffer_ScrollUD As String = ""
        Dim buffercol As Integer = 0

        ' The base class's replacements are applied first, and this class's tokens are replaced on
        ' their result.
        buffer = MyBase.FirstTimeReplaces(templatebff)

        'PARAMETRI FINESTRA
        buffer = buffer.Replace("@@WIDTH.", My.Settings.OutWin_Size.Width.ToString)
        buffer = buffer.Replace("@@HEIGHT.", My.Settings.OutWin_Size.Height.ToString)

        'PARAMETRI TASTO
        buffer = buffer.Replace(TKN_TXTCOLOR, _tasto.Tasto_Color)
        buffer = buffer.Replace(TKN_TXTFONTNAME, _tasto.Tasto_Font)
        buffer = buffer.Replace(TKN_TXTFONTSIZE, _tasto.Tasto_Size.ToString)
        buffer = buffer.Replace(TKN_TXTBKCOLOR, _tasto.Tasto_bkColor)
        buffer = buffer.Replace("@@TXTPNLCOLOR.", _tasto.tasto_pnlColor)
        buffer = buffer.Replace("@@TXTU.", _tasto.Tasto_U.ToString)
        buffer = buffer.Replace("@@TXTD.", _tasto.Tasto_D.ToString)
        buffer = buffer.Replace("@@TXTL.", _tasto.tasto_L.ToString)
        buffer = buffer.Replace("@@TXTR.", _tasto.Tasto_R.ToString)
        buffer = buffer.Replace("@@TXTW.", _tasto.PnlWidth.ToString)
        buffer = buffer.Replace("@@TXTH.", _tasto.PnlHeight.ToString)

        ' Only "L" and "R" select left or right alignment; any other value, including an empty
        ' one, gives center.
        Select Case _tasto.tasto_TextAlign
            Case "L"
                TextAlign = "left"
            Case "R"
                TextAlign = "right"
            Case Else
                TextAlign = "center"
        End Select
        buffer = buffer.Replace("@@TXTALIGN.", TextAlign)

        'GESTIONE MARQUEE
        If _tasto.Tasto_ScrollType <> "N" And _tasto.Tasto_MarqueeSpeed > 0 Then
            ' Every scrolling type except "U" scrolls left, not only "L".
            If _tasto.Tasto_ScrollType = "U" Then
                buffer = buffer.Replace("@@SCROLLDIRECTION.", "up")
            Else
                buffer = buffer.Replace("@@SCROLLDIRECTION.", "left")
            End If
            buffer = buffer.Replace(TKN_TXTSPEED, _tasto.Tasto_MarqueeSpeed.ToString)
            ' Removing just the two markers keeps the scroll-only content between them in the
            ' page.
            buffer = buffer.Replace(TKN_SCROLL1, "")
            buffer = buffer.Replace(TKN_SCROLL2, "")
        Else
            ' A still key drops the parts marked for scrolling only, @@SCROLL1. to @@SCROLL2.
            buffer = System.Text.RegularExpressions.Regex.Replace(buffer, TKN_SCROLL1 & ".*?" & TKN_SCROLL2, "")
        End If

        ' The merge depends only on Tasto_ScrollType, not on the speed. With "U", rows "A" and "B"
        ' become the single row "A</br>B</br>". With "L" they become "AB", so the text scrolls as
        ' one line.
        Select Case _tasto.Tasto_ScrollType
            Case "U"
                While buffercol <= _Textrows.Length - 1
                    buffer_ScrollUD = buffer_ScrollUD & _Textrows(buffercol) & "</br>"
                    buffercol = buffercol + 1
                End While
                ' ReDim without Preserve discards the old rows; the merged text becomes the only
                ' element.
                ReDim _Textrows(0)
                _Textrows(0) = buffer_ScrollUD
            Case "L"
                While buffercol <= _Textrows.Length - 1
                    buffer_ScrollUD = buffer_ScrollUD & _Textrows(buffercol)
                    buffercol = buffercol + 1
                End While
                ReDim _Textrows(0)
                _Textrows(0) = buffer_ScrollUD
            ' "N" and any other type keep the rows as split, so they are paged normally.
            Case Else
        End Select

        Return buffer

    End Function

    Private Function GetTextPage(ByVal pTemplateBuffer As String) As String
        Dim FirstRecordIdx As Integer, LastRecordIdx As Integer
        Dim BuffOut As String = pTemplateBuffer

        ' Page numbers start at 1. With _CurrPage 2 and _MaxRows 10, rows 10 to 19 are taken, and
        ' the loop stops early at the last row.
        FirstRecordIdx = (_CurrPage - 1) * _MaxRows
        LastRecordIdx = FirstRecordIdx + _MaxRows - 1

        Dim tokenRiga As String = ""

        Dim idx As Integer = FirstRecordIdx
        While idx <= LastRecordIdx
            If idx >= _Textrows.Length Then
                Exit While
            Else
                ' The "<BR>" is added only once tokenRiga is non-empty, so leading empty rows add
                ' no break: rows "" and "X" give just "X".
                If tokenRiga <> "" Then tokenRiga += "<BR>"
                tokenRiga += _Textrows(idx)
            End If

            idx += 1
        End While
        BuffOut = Replace(BuffOut, "@@TEXTTOINSERT", tokenRiga)
        Return BuffOut

    End Function

    Protected Overrides Function EveryPagesReplaces(TemplateBuffer As String) As String
        Dim buffer As String
        buffer = TemplateBuffer
        ' No base-class per-page replacement is applied here; the page output is the template with
        ' only the text rows inserted.
        buffer = GetTextPage(TemplateBuffer)

        Return buffer
    End Function
End Class

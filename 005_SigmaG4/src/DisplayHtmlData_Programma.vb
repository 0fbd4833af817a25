''' <summary>
''' Pages the IndiceGara list from the main form into an HTML template, one row per entry with start
''' time and description. The list is fetched once in the constructor and also sets the page count
''' in InitMaxPages. Rows with an entry are uncommented and filled. Rows past the end keep their
''' comment markers and get their tokens cleared.
''' </summary>
Public Class DisplayHtmlData_Programma
    Inherits DisplayHtmlData

    Private pListaGare As List(Of IndiceGara)
    Private _FileName As String

    Sub New(pManifestazione As Manifestazione, ByVal HTmlDisplayDelegate As Interfaces.DisplayHtml, ByVal TemplateFileName As String, ByVal pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        _FileName = TemplateFileName
        ' This single fetch is what both InitMaxPages and EveryPagesReplaces read.
        pListaGare = My.Forms.MainForm.IntGet_ListaGare()
    End Sub

    Protected Overrides Function InitMaxPages() As Integer
        Return CalculatePages(pListaGare.Count, _MaxRows)
    End Function

    Protected Overrides Function GetHtmlTemplateFileName(ByVal pTemplateFileName As String) As String
        Return pTemplateFileName & _FileName
    End Function

    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String
        Dim D As New Dizionario(My.Settings.DefaultLanguage)
        ' The base class's first-time replacements are not applied; only the heading token is
        ' replaced.
        Dim buffer As String = templatebff
        buffer = Replace(buffer, "@@PROGRAMMAGARE.", D.ProgrammaGare)
        Return buffer
    End Function

    Protected Overrides Function EveryPagesReplaces(TemplateBuffer As String) As String
        Dim FirstRecordIdx As Integer, LastRecordIdx As Integer
        Dim BuffOut As String = TemplateBuffer


        FirstRecordIdx = (_CurrPage - 1) * _MaxRows
        LastRecordIdx = FirstRecordIdx + _MaxRows - 1
        Dim idx As Integer = FirstRecordIdx
        While (idx <= LastRecordIdx)
            Dim rownumber As Integer = idx - FirstRecordIdx + 1
            Dim LG As IndiceGara
            ' For a filled row n, the markers "<!--@RIGAn." and "@RIGAn-->" are removed, which
            ' exposes that row's HTML. Empty rows keep the markers, so the row stays inside an
            ' HTML comment.
            If idx < pListaGare.Count Then
                LG = pListaGare(idx)
                BuffOut = Replace(BuffOut, "<!--@RIGA" & rownumber & ".", "")
                BuffOut = Replace(BuffOut, "@RIGA" & rownumber & "-->", "")
                ' Start time uses a 24-hour clock, for example 14:05.
                BuffOut = Replace(BuffOut, "@@T" & rownumber & ".", LG.DataOraStart.ToString("HH:mm"))
                BuffOut = Replace(BuffOut, "@@G" & rownumber & ".", LG.descrizione)
            Else
                BuffOut = Replace(BuffOut, "@@T" & rownumber & ".", "")
                BuffOut = Replace(BuffOut, "@@G" & rownumber & ".", "")
            End If

            idx += 1

        End While
        Return BuffOut
    End Function


End Class

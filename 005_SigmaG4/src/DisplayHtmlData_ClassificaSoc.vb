''' <summary>
''' Shows a club standings table for a given SocRegole rule set, split into pages of _MaxRows rows.
''' The constructor loads the full standings list and the race counters. InitMaxPages sizes the
''' paging from that list. FirstTimeReplaces writes the heading and race-count text, and
''' EveryPagesReplaces fills numbered row placeholders for the rows of _CurrPage.
''' </summary>
Public Class DisplayHtmlData_ClassificaSoc
    Inherits DisplayHtmlData

    Dim _SocReg As SocRegole
    Dim _FileName As String
    Dim _SocRegoleClassifica As List(Of SocRegole_Classifica)
    Dim _NumGareDone As String
    Dim _NumGareTot As String

    Public Sub New(pManifestazione As Manifestazione, _
                    HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                    pTemplateFileName As String, _
                    pSocReg As SocRegole, _
                   pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        _SocReg = pSocReg
        _FileName = pTemplateFileName
        ' The list is loaded once here, and InitMaxPages and EveryPagesReplaces both read this
        ' same list.
        _SocRegoleClassifica = getClassifica()
    End Sub

    Protected Overrides Function InitMaxPages() As Integer
        Return CalculatePages(_SocRegoleClassifica.Count, _MaxRows)
    End Function


    Protected Overrides Function GetHtmlTemplateFileName(pTemplateFileName As String) As String
        Return pTemplateFileName & _FileName
    End Function


    Protected Function getClassifica() As List(Of SocRegole_Classifica)
        ' Both counters are reset to empty before they are passed to GetSocRegole_Classifica,
        ' which receives them together with the rule set.
        _NumGareDone = ""
        _NumGareTot = ""

        Return _Manifestazione.GetSocRegole_Classifica(_SocReg, _NumGareTot, _NumGareDone)

    End Function

    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String

        Dim dic As New Dizionario(My.Settings.DefaultLanguage)
        Dim strBuff As String

        strBuff = MyBase.FirstTimeReplaces(templatebff)
        'CLASSIFICA REGIONALE
        strBuff = Replace(strBuff, "@@DESCRIZIONE", _SocReg.Descrizione)
        ' When every race is done, the progress note is dropped. Otherwise it reads dictionary
        ' "after" text, the done count, then "races" text. Two empty counters also count as equal.
        If _NumGareDone = _NumGareTot Then
            strBuff = Replace(strBuff, "@@NGARE.", "")
        Else
            strBuff = Replace(strBuff, "@@NGARE.", dic.Dopo & _NumGareDone & dic.Gare)
        End If
        strBuff = Replace(strBuff, "@@TGARE.", _NumGareTot)

        Return strBuff
    End Function

    Protected Overrides Function EveryPagesReplaces(TemplateBuffer As String) As String

        Dim i As Integer
        Dim riga As Integer
        Dim rec As SocRegole_Classifica
        Dim StrBuff As String

        StrBuff = TemplateBuffer

        ' Page 2 with _MaxRows 10 gives rows 10 to 19, numbered z = 1 to 10 in the template. With
        ' 13 records, z = 4 to 10 are blanked.
        i = (_CurrPage - 1) * _MaxRows
        For riga = i To i + (_MaxRows - 1)
            Dim z As Integer = riga - i + 1

            ' Rows past the end keep their <!--@RIGAn. and @RIGAn--> markers, so they stay hidden
            ' inside HTML comments.
            If riga >= _SocRegoleClassifica.Count Then
                StrBuff = Replace(StrBuff, "@@Z" & z & ".", "")
                StrBuff = Replace(StrBuff, "@@P" & z & ".", "")
                StrBuff = Replace(StrBuff, "@@SQ" & z & ".", "")
                StrBuff = Replace(StrBuff, "@@S" & z & ".", "")
                StrBuff = Replace(StrBuff, "@@SE" & z & ".", "")
            Else
                rec = _SocRegoleClassifica(riga)

                ' Removing both markers uncovers the template row for a filled position. The
                ' trailing dot in each placeholder keeps "@@Z1." from matching inside "@@Z10.".
                StrBuff = Replace(StrBuff, "<!--@RIGA" & z & ".", "")
                StrBuff = Replace(StrBuff, "@RIGA" & z & "-->", "")
                StrBuff = Replace(StrBuff, "@@Z" & z & ".", rec.Classifica)
                StrBuff = Replace(StrBuff, "@@SQ" & z & ".", GetHtmlBandiere(rec.Squadra) & rec.Squadra)
                StrBuff = Replace(StrBuff, "@@S" & z & ".", GetHtmlBandiere(rec.Squadra) & rec.DescrBreve)
                StrBuff = Replace(StrBuff, "@@SD" & z & ".", GetHtmlBandiere(rec.Squadra) & rec.Descrizione)
                StrBuff = Replace(StrBuff, "@@P" & z & ".", rec.Punti)
            End If

        Next riga

        Return StrBuff
    End Function


End Class

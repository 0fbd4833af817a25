''' <summary>
''' Shows a paged club podium table for a SocRegole rule set, in the same way as the standings
''' display, but it reveals only rows whose position is within MainForm.NumeroPremiati. The
''' constructor loads the standings, and InitMaxPages sizes the paging from that list.
''' EveryPagesReplaces fills each row of _CurrPage, adds a medal image in front of positions 1 to 3,
''' and records the first-placed team in MainForm.LastSocSquadra. That form field is shared state
''' written whenever a page holding first place is built.
''' </summary>
Public Class DisplayHtmlData_ClassificaSocPodio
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
        ' This list drives both the page count and the row filling. The race counters are filled
        ' as well, but this class never writes them to the template.
        _SocRegoleClassifica = getClassifica()
    End Sub

    Protected Overrides Function InitMaxPages() As Integer
        Return CalculatePages(_SocRegoleClassifica.Count, _MaxRows)
    End Function

    Protected Overrides Function GetHtmlTemplateFileName(pTemplateFileName As String) As String
        Return pTemplateFileName & _FileName
    End Function


    Protected Function getClassifica() As List(Of SocRegole_Classifica)
        _NumGareDone = ""
        _NumGareTot = ""

        Return _Manifestazione.GetSocRegole_Classifica(_SocReg, _NumGareTot, _NumGareDone)

    End Function

    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String

        Dim strBuff As String

        strBuff = MyBase.FirstTimeReplaces(templatebff)
        'CLASSIFICA REGIONALE
        strBuff = Replace(strBuff, "@@DESCRIZIONE", _SocReg.Descrizione)
        Return strBuff
    End Function

    Protected Overrides Function EveryPagesReplaces(TemplateBuffer As String) As String

        Dim i As Integer
        Dim riga As Integer
        Dim rec As SocRegole_Classifica
        Dim StrBuff As String

        StrBuff = TemplateBuffer

        ' Page 1 with _MaxRows 8 covers list indexes 0 to 7, which map to template rows z = 1 to
        ' 8.
        i = (_CurrPage - 1) * _MaxRows
        For riga = i To i + (_MaxRows - 1)
            Dim z As Integer = riga - i + 1

            ' Past the end of the list, the data placeholders are blanked and the @RIGA markers
            ' stay, so the HTML row remains commented out.
            If riga >= _SocRegoleClassifica.Count Then
                StrBuff = Replace(StrBuff, "@@Z" & z & ".", "")
                StrBuff = Replace(StrBuff, "@@P" & z & ".", "")
                StrBuff = Replace(StrBuff, "@@SQ" & z & ".", "")
                StrBuff = Replace(StrBuff, "@@S" & z & ".", "")
                StrBuff = Replace(StrBuff, "@@SE" & z & ".", "")
            Else
                rec = _SocRegoleClassifica(riga)

                ' Team, name and points are written for every record, even one that is later left
                ' hidden because its position is above the award limit.
                StrBuff = Replace(StrBuff, "@@SQ" & z & ".", GetHtmlBandiere(rec.Squadra) & rec.Squadra)
                StrBuff = Replace(StrBuff, "@@S" & z & ".", GetHtmlBandiere(rec.Squadra) & rec.DescrBreve)
                StrBuff = Replace(StrBuff, "@@SD" & z & ".", GetHtmlBandiere(rec.Squadra) & rec.Descrizione)
                StrBuff = Replace(StrBuff, "@@P" & z & ".", rec.Punti)
                ' Both sides go through Val, so "4" <= "5" compares as numbers. Val of a
                ' non-numeric position gives 0, which passes the test. Records that fail keep
                ' their @RIGA markers and @@Zn. placeholder, and so stay hidden.
                If Val(rec.Classifica) <= Val(MainForm.NumeroPremiati) Then

                    ' The position text is trimmed before matching, so " 1" still counts as gold.
                    Select Case rec.Classifica.Trim
                        Case "1" 'Oro
                            ' Writes shared state on MainForm while the page is built, so this
                            ' only happens when a page containing first place is rendered.
                            MainForm.LastSocSquadra = rec.Squadra.Trim


                            ' Oroimage, Argimage and Broimage are prefixed to the position number,
                            ' so the medal markup appears in front of "1", "2" or "3".
                            StrBuff = Replace(StrBuff, "@@Z" & z & ".", Oroimage & rec.Classifica)
                            StrBuff = Replace(StrBuff, "<!--@RIGA" & z & ".", "")
                            StrBuff = Replace(StrBuff, "@RIGA" & z & "-->", "")
                        Case "2" 'Argento
                            StrBuff = Replace(StrBuff, "@@Z" & z & ".", Argimage & rec.Classifica)
                            StrBuff = Replace(StrBuff, "<!--@RIGA" & z & ".", "")
                            StrBuff = Replace(StrBuff, "@RIGA" & z & "-->", "")
                        Case "3" 'Bronzo
                            StrBuff = Replace(StrBuff, "@@Z" & z & ".", Broimage & rec.Classifica)
                            StrBuff = Replace(StrBuff, "<!--@RIGA" & z & ".", "")
                            StrBuff = Replace(StrBuff, "@RIGA" & z & "-->", "")
                        ' Positions from 4 up to NumeroPremiati are shown with the plain number
                        ' and no image.
                        Case Else 'menzioni
                            StrBuff = Replace(StrBuff, "@@Z" & z & ".", rec.Classifica)
                            StrBuff = Replace(StrBuff, "<!--@RIGA" & z & ".", "")
                            StrBuff = Replace(StrBuff, "@RIGA" & z & "-->", "")
                    End Select

                End If
            End If

        Next riga

        Return StrBuff
    End Function

End Class

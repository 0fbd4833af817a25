''' <summary>
''' Shows a one-page animated race presentation by writing a movie path and the size of
''' MainForm.VideoWin into an HTML template. One constructor derives the movie from a race, and the
''' other takes an explicit movie file with no race. FirstTimeReplaces fills race placeholders only
''' when a race is present.
''' </summary>
Public Class DisplayHTMLData_Gara_PresentazioneAnimata
    Inherits DisplayHtmlData

    Dim _FileName As String
    Dim _gara As Gara
    Dim _MovieFilePath As String

    Public Sub New(pManifestazione As Manifestazione, _
                    HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                    pGaraID As String, _
                   pTemplateFileName As String, _
               pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        _FileName = pTemplateFileName
        _gara = _Manifestazione.getgara(pGaraID)
        ' The movie path is relative and built from the federation code, so a code of "A12" gives
        ' "../mov/A12.mov".
        _MovieFilePath = "../mov/" & _gara.CodiceFed & ".mov"
    End Sub

    Public Sub New(pManifestazione As Manifestazione, _
                    HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                   pTemplateFileName As String, _
               pDisplayInfo As HTMLDisplayInfo, Filename As String)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        _FileName = pTemplateFileName
        ' With no race, the @@GARA., @@INTBREVE., @@CODICE. and @@CODFED. placeholders are left
        ' untouched in the output.
        _gara = Nothing
        _MovieFilePath = Filename
    End Sub


    Protected Overrides Function InitMaxPages() As Integer
        Return 1
    End Function

    Protected Overrides Function GetHtmlTemplateFileName(pTemplateFileName As String) As String
        Return pTemplateFileName & _FileName
    End Function


    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String

        Dim strBuff As String

        strBuff = MyBase.FirstTimeReplaces(templatebff)
        If _gara IsNot Nothing Then
            strBuff = Replace(strBuff, "@@GARA.", _gara.Intestazione)
            strBuff = Replace(strBuff, "@@INTBREVE.", _gara.IntBreve)
            strBuff = Replace(strBuff, "@@CODICE.", _gara.Codice)
            strBuff = Replace(strBuff, "@@CODFED.", _gara.CodiceFed)
        End If

        strBuff = Replace(strBuff, "@@MOVIEFILEPATH.", _MovieFilePath)
        ' The window size is read each time the page is built, so the template follows the current
        ' video window dimensions.
        strBuff = Replace(strBuff, "@@HEIGHT.", MainForm.VideoWin.Size.Height)
        strBuff = Replace(strBuff, "@@WIDTH.", MainForm.VideoWin.Size.Width)

        Return strBuff

    End Function

End Class

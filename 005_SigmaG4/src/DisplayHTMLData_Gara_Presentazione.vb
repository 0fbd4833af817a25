''' <summary>
''' Shows a one-page presentation of one race by loading the race named by pGaraID and writing its
''' heading, short title and code into a template. The base replacements run first, then the race
''' placeholders.
''' </summary>
Public Class DisplayHTMLData_Gara_Presentazione
    Inherits DisplayHtmlData

    Dim _FileName As String
    Dim _gara As Gara

    Public Sub New(pManifestazione As Manifestazione, _
                   HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                   pGaraID As String, _
                   pTemplateFileName As String, _
                   pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        _FileName = pTemplateFileName
        ' The race is looked up once here, and FirstTimeReplaces uses it without a null check.
        _gara = _Manifestazione.getgara(pGaraID)
    End Sub

    Protected Overrides Function InitMaxPages() As Integer
        Return 1
    End Function

    Protected Overrides Function GetHtmlTemplateFileName(pTemplateFileName As String) As String
        ' The constructor's template name is added to the prefix that the base passes in.
        Return pTemplateFileName & _FileName
    End Function


    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String

        Dim strBuff As String

        strBuff = MyBase.FirstTimeReplaces(templatebff)
        strBuff = Replace(strBuff, "@@GARA.", _gara.Intestazione)
        strBuff = Replace(strBuff, "@@INTBREVE.", _gara.IntBreve)
        strBuff = Replace(strBuff, "@@CODICE.", _gara.Codice)

        Return strBuff

    End Function

End Class

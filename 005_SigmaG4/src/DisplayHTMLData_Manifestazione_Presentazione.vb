''' <summary>
''' Shows a one-page presentation of the whole event, writing its three heading lines, start and end
''' dates, organiser, sponsor, location and timing-provider fields into an HTML template. The
''' template name given to the constructor is added to the prefix that the base provides. The base
''' replacements run before the event fields.
''' </summary>
Public Class DisplayHTMLData_Manifestazione_Presentazione
    Inherits DisplayHtmlData

    Dim _FileName As String

    Public Sub New(pManifestazione As Manifestazione, _
                      HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                      pTemplateFileName As String, _
               pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        _FileName = pTemplateFileName
    End Sub

    Protected Overrides Function InitMaxPages() As Integer
        Return 1
    End Function

    Protected Overrides Function GetHtmlTemplateFileName(pTemplateFileName As String) As String
        Return pTemplateFileName & _FileName
    End Function

    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String

        Dim strBuff As String

        ' Running the base replacements first leaves only the event-specific placeholders for the
        ' Replace calls below.
        strBuff = MyBase.FirstTimeReplaces(templatebff)
        strBuff = Replace(strBuff, "@@INTESTAZIONE1.", _Manifestazione.intestazione1)
        strBuff = Replace(strBuff, "@@INTESTAZIONE2.", _Manifestazione.intestazione2)
        strBuff = Replace(strBuff, "@@INTESTAZIONE3.", _Manifestazione.intestazione3)
        strBuff = Replace(strBuff, "@@DATAINIZIO.", _Manifestazione.datainizio)
        strBuff = Replace(strBuff, "@@DATAFINE.", _Manifestazione.DataFine)
        strBuff = Replace(strBuff, "@@ORGANIZZAZIONE.", _Manifestazione.Organizzazione)
        strBuff = Replace(strBuff, "@@SPONSOR.", _Manifestazione.sponsor)
        strBuff = Replace(strBuff, "@@LOCALITA.", _Manifestazione.Località)
        strBuff = Replace(strBuff, "@@ELABORAZIONE.", _Manifestazione.ElaborazioneCronometraggio)

        Return strBuff

    End Function

End Class

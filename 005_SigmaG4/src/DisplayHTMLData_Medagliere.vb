''' <summary>
''' Renders the medal table as paged HTML. The constructor loads the full list of medal rows once
''' from the event. InitMaxPages turns the row count into a page count, and EveryPagesReplaces fills
''' the numbered row slots of the template for the current page. FirstTimeReplaces leaves the
''' template unchanged. The template path is the prefix handed in by the base class joined with the
''' file name given at construction.
''' </summary>
Public Class DisplayHTMLData_Medagliere
    Inherits DisplayHTMLData
    Private _FileName As String

    Private _Medagliere_Items As List(Of Medagliere_Item)

    Public Sub New(pManifestazione As Manifestazione, _
                    HTmlDisplayDelegate As Sigma_G4.Interfaces.DisplayHtml, _
                    pTemplateFileName As String, _
                    pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pDisplayInfo)
        _FileName = pTemplateFileName
        ' Runs after the base constructor has received the event, since getMedagliere reads it
        ' through _Manifestazione.
        _Medagliere_Items = getMedagliere()
    End Sub
    Protected Overrides Function InitMaxPages() As Integer
        Return CalculatePages(_Medagliere_Items.Count, _MaxRows)
    End Function

    Protected Overrides Function GetHtmlTemplateFileName(pTemplateFileName As String) As String
        Return pTemplateFileName & _FileName

    End Function
    Protected Function getMedagliere() As List(Of Medagliere_Item)
        Return _Manifestazione.getMedagliere

    End Function
    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String
        Return templatebff
    End Function
    Protected Overrides Function EveryPagesReplaces(ByVal TemplateBuffer As String) As String

        Dim CurrMedagliere_item As Medagliere_Item
        Dim curritem As Integer
        Dim riga As Integer
        Dim RecNum As Integer
        Dim templt As String
        templt = TemplateBuffer

        ' First list index of the current page: with _CurrPage 2 and _MaxRows 10, riga is 10, and
        ' items 10 to 19 go into slots 1 to 10.
        riga = ((_CurrPage - 1) * _MaxRows)
        For curritem = riga To (riga + _MaxRows - 1)
            RecNum = (curritem - riga + 1)
            If curritem < _Medagliere_Items.Count Then
                CurrMedagliere_item = _Medagliere_Items.Item(curritem)
                ' Removing the '<!--@RIGAn.' and '@RIGAn-->' markers uncomments row n so it shows;
                ' rows past the end of the list keep their markers and stay hidden.
                templt = Replace(templt, "<!--@RIGA" & RecNum & ".", "") 'Delete remark
                templt = Replace(templt, "@RIGA" & RecNum & "-->", "") 
                ' The trailing dot on each tag keeps slots apart: '@@Z1.' is not a prefix of
                ' '@@Z10.', and '@@S1.' does not match '@@SD1.' or '@@SQ1.'.
                templt = Replace(templt, "@@Z" & RecNum & ".", CurrMedagliere_item.Classifica)

                ' The flag HTML for the club code goes before the code, the abbreviation or the
                ' full name; '@@SE' gives the full name without a flag.
                templt = Replace(templt, "@@SQ" & RecNum & ".", GetHtmlBandiere(CurrMedagliere_item.CodSoc) & CurrMedagliere_item.CodSoc)
                templt = Replace(templt, "@@S" & RecNum & ".", GetHtmlBandiere(CurrMedagliere_item.CodSoc) & CurrMedagliere_item.abbreviazione)
                templt = Replace(templt, "@@SD" & RecNum & ".", GetHtmlBandiere(CurrMedagliere_item.CodSoc) & CurrMedagliere_item.Denominazione)
                templt = Replace(templt, "@@SE" & RecNum & ".", CurrMedagliere_item.Denominazione)

                templt = Replace(templt, "@@MO" & RecNum & ".", CurrMedagliere_item.Oro)
                templt = Replace(templt, "@@MA" & RecNum & ".", CurrMedagliere_item.Argento)
                templt = Replace(templt, "@@MB" & RecNum & ".", CurrMedagliere_item.Bronzo)
                templt = Replace(templt, "@@MX" & RecNum & ".", CurrMedagliere_item.Altro)
                templt = Replace(templt, "@@MT" & RecNum & ".", CurrMedagliere_item.Totale)


            Else
                ' Slots beyond the end of the list are blanked so that no placeholder text reaches
                ' the page.
                templt = Replace(templt, "@@Z" & RecNum & ".", "")
                templt = Replace(templt, "@@S" & RecNum & ".", "")
                templt = Replace(templt, "@@SD" & RecNum & ".", "")
                templt = Replace(templt, "@@SE" & RecNum & ".", "")
                templt = Replace(templt, "@@SQ" & RecNum & ".", "")
                templt = Replace(templt, "@@MO" & RecNum & ".", "")
                templt = Replace(templt, "@@MA" & RecNum & ".", "")
                templt = Replace(templt, "@@MB" & RecNum & ".", "")
                templt = Replace(templt, "@@MX" & RecNum & ".", "")
                templt = Replace(templt, "@@MT" & RecNum & ".", "")
            End If
        Next
        Return templt
    End Function

End Class

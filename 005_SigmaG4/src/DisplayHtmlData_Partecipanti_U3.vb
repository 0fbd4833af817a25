Public Class DisplayHtmlData_Partecipanti_U3
    Inherits DisplayHtmlData_Partecipanti

    Private lstAtletaGara As List(Of Atleta_Gara)

    Public Sub New(pManifestazione As Manifestazione, pMaxRows As Integer,
                   HTmlDisplayDelegate As Interfaces.DisplayHtml,
                   pGaraID As String,
                   pOrdinamento As Partecipante_Sort.enuSortOrder,
                   TemplateFileName As String, ByVal pDisplayInfo As HTMLDisplayInfo, ByVal lstAtletaGara As List(Of Atleta_Gara))

        MyBase.New(pManifestazione, pMaxRows, HTmlDisplayDelegate, pGaraID, pOrdinamento, TemplateFileName, pDisplayInfo)
        Me.lstAtletaGara = lstAtletaGara

    End Sub

    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String
        Dim buffer As String = MyBase.FirstTimeReplaces(templatebff)
        Dim D As New Dizionario(My.Settings.DefaultLanguage)
        buffer = Replace(buffer, "@@TURNO", D.U3)

        ' No wind applies to this list, so the token is always cleared.
        buffer = Replace(buffer, "@@V.", "")


        Return buffer
    End Function
    Protected Overrides Function getPartecipanti() As List(Of Partecipante_gara)
        Dim lstPrtG As New List(Of Partecipante_gara)

        For Each AG As Atleta_Gara In lstAtletaGara
            ' Each Atleta_Gara is added as a Partecipante_gara, so the sort below works on a new
            ' list and leaves the caller's list order untouched.
            lstPrtG.Add(AG)
        Next

        Dim ordinamento As Partecipante_Sort = New Partecipante_Sort(Partecipante_Sort.enuSortOrder.Classifica)
        lstPrtG.Sort(ordinamento)

        Return lstPrtG
    End Function

    Protected Overrides Function EveryPagesReplaces(TemplateBuffer As String) As String
        Dim rownumber As Integer
        Dim FirstRecordIdx As Integer, LastRecordIdx As Integer
        Dim BuffOut As String = MyBase.EveryPagesReplaces(TemplateBuffer)


        ' @@Z1. through @@Z{_MaxRows}. are blanked on every page, whether or not a participant
        ' fills that row.
        FirstRecordIdx = (_CurrPage - 1) * _MaxRows
        LastRecordIdx = FirstRecordIdx + _MaxRows - 1
        Dim idx As Integer = FirstRecordIdx
        While (idx <= LastRecordIdx)
            rownumber = idx - FirstRecordIdx + 1
            BuffOut = Replace(BuffOut, "@@Z" & rownumber & ".", "")
            idx += 1
        End While
        Return BuffOut
    End Function
End Class

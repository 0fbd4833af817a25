Public Class DisplayHtmlData_Partecipanti_Turno
    Inherits DisplayHtmlData_Partecipanti

    Private _singoloevento As SingoloEvento

    Public Sub New(pManifestazione As Manifestazione,
                   HTmlDisplayDelegate As Interfaces.DisplayHtml,
                   pGaraId As String,
                   pFaseIDn As Integer,
                   pEventoIdn As Integer,
                   pOrdinamento As Partecipante_Sort.enuSortOrder,
                   TemplateFileName As String, ByVal pDisplayInfo As HTMLDisplayInfo)

        ' This overload takes the rows per page from My.Settings.VideoRows.
        Me.New(pManifestazione, My.Settings.VideoRows, HTmlDisplayDelegate, pGaraId, pFaseIDn, pEventoIdn, pOrdinamento, TemplateFileName, pDisplayInfo)


    End Sub
    Public Sub New(pManifestazione As Manifestazione, pMaxRows As Integer,
                   HTmlDisplayDelegate As Interfaces.DisplayHtml,
                   pGaraID As String, pFaseIDn As Integer, pEventoIdn As Integer,
                   pOrdinamento As Partecipante_Sort.enuSortOrder,
                   TemplateFileName As String, ByVal pDisplayInfo As HTMLDisplayInfo)

        MyBase.New(pManifestazione, pMaxRows, HTmlDisplayDelegate, pGaraID, pOrdinamento, TemplateFileName, pDisplayInfo)
        ' _gara comes from the base constructor; the phase and event indexes must exist in it or
        ' the lookup fails here.
        _singoloevento = _gara.Fasi(pFaseIDn).SingoliEventi(pEventoIdn)

    End Sub

    Protected Overrides Function FirstTimeReplaces(templatebff As String) As String
        Dim buffer As String = MyBase.FirstTimeReplaces(templatebff)
        Dim D As New Dizionario(My.Settings.DefaultLanguage)
        buffer = Replace(buffer, "@@TURNO", _singoloevento.Descrizione)
        buffer = ReplaceDRecords(buffer, _gara)

        ' The wind text appears only when _gara.Vento is not "N" and the event gives a non-blank
        ' Vento. It is shaped as the dictionary's Vento label, then the value, then "&nbsp".
        ' Otherwise @@V. is blanked.
        If _gara.Vento <> "N" Then
            Dim VentoString As String = ""
            ' The cast requires a Corsa race to hold SingoloEventoCorsa events; a different event
            ' type makes CType throw.
            If _gara.TipoGaraE = Gara.TipoGaraEnum.Corsa Then VentoString = CType(_singoloevento, SingoloEventoCorsa).Vento
            If _gara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then VentoString = CType(_singoloevento, SingoloEventoStaffetta).Vento
            If VentoString <> "" Then VentoString = D.Vento & VentoString & "&nbsp"
            buffer = Replace(buffer, "@@V.", VentoString)
        Else
            buffer = Replace(buffer, "@@V.", "")
        End If

        Return buffer
    End Function

    Protected Overrides Function getPartecipanti() As List(Of Partecipante_gara)
        Return _singoloevento.Partecipanti
    End Function

    Protected Overrides Function EveryPagesReplaces(TemplateBuffer As String) As String
        Dim FirstRecordIdx As Integer, LastRecordIdx As Integer
        Dim BuffOut As String = MyBase.EveryPagesReplaces(TemplateBuffer)

        ' Per-page window, for example 25 participants with _MaxRows 10 on page 3 gives indexes 20
        ' to 29. Only 20 to 24 exist, so row tokens 6 to 10 are blanked.
        FirstRecordIdx = (_CurrPage - 1) * _MaxRows
        LastRecordIdx = FirstRecordIdx + _MaxRows - 1
        Dim idx As Integer = FirstRecordIdx
        While (idx <= LastRecordIdx)
            Dim rownumber As Integer = idx - FirstRecordIdx + 1
            Dim PrtN As Partecipante_gara
            If idx >= _Partecipanti.Count Then
                BuffOut = Replace(BuffOut, "@@Z" & rownumber & ".", "")
            Else
                PrtN = _Partecipanti(idx)

                ' A record is written only when the participant has a non-blank one.
                If PrtN.record.Trim <> "" Then
                    BuffOut = replaceRecord(BuffOut, CStr(rownumber), PrtN.record.Trim)
                End If
                ' Val of an empty or non-numeric TipoCL is 0, so such participants show their
                ' Classifica; any non-zero TipoCL hides it.
                If Val(PrtN.TipoCL) <> 0 Then
                    BuffOut = Replace(BuffOut, "@@Z" & rownumber & ".", "")
                Else
                    BuffOut = Replace(BuffOut, "@@Z" & rownumber & ".", PrtN.Classifica)
                End If

            End If
            idx += 1

        End While
        Return BuffOut
    End Function

End Class

''' <summary>
''' Builds a one-page detail view of a single competitor in a single event by filling @@
''' placeholders in an HTML template. The constructor passes the bib and event id to
''' DisplayHTMLData_Partecipante, and its fields _Gara, _Partecipante and _Singoloevento supply
''' every value written here. FirstTimeReplaces writes the race and round headings, then the
''' participant fields, using club values for relay races and athlete name values for all other
''' races.
''' </summary>
Public Class DisplayHTMLData_DettaglioAtleta_Gara
    Inherits DisplayHTMLData_Partecipante

    Dim _Descrizione As String

    Public Sub New(pManifestazione As Manifestazione, _
                    HTmlDisplayDelegate As Interfaces.DisplayHtml, _
                    pTemplateFileName As String, _
                    PettoraleAtleta As String, _
                    pEventoId As IndiceEvento, _
                   pDisplayInfo As HTMLDisplayInfo)
        MyBase.New(pManifestazione, HTmlDisplayDelegate, pTemplateFileName, PettoraleAtleta, pEventoId, pDisplayInfo)
        ' _Singoloevento is a base-class member, so it is read only after MyBase.New has run; its
        ' description is kept for the @@TURNO placeholder.
        _Descrizione = _Singoloevento.Descrizione
    End Sub


    Protected Overrides Function InitMaxPages() As Integer
        Return 1
    End Function

    Protected Overrides Function FirstTimeReplaces(pTemplateBuffer As String) As String
        Dim StrBuff As String

        StrBuff = pTemplateBuffer

        StrBuff = Replace(StrBuff, "@@GARA", _Gara.Intestazione)
        StrBuff = Replace(StrBuff, "@@TURNO", _Descrizione)

        StrBuff = ReplaceDRecords(StrBuff, _Gara)

        ' A relay entry has no single athlete, so both name placeholders are emptied and @@PARTEC.
        ' shows the club description in place of a person's name.
        If _Gara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
            StrBuff = Replace(StrBuff, "@@INOME_COGNOME.", "")
            StrBuff = Replace(StrBuff, "@@CNOME_COGNOME.", "")
            StrBuff = Replace(StrBuff, "@@IG.", _Partecipante.identificativoGara)
            StrBuff = Replace(StrBuff, "@@PARTEC.", _Partecipante.SocDescrizione)
            StrBuff = Replace(StrBuff, "@@S.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizioneAbbreviata)
            StrBuff = Replace(StrBuff, "@@SQ.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.Squadra)
            StrBuff = Replace(StrBuff, "@@SD.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizione)
            StrBuff = Replace(StrBuff, "@@SE.", _Partecipante.SocDescrizione)
        Else
            ' CType throws InvalidCastException if _Partecipante is not an Atleta_Gara, so any
            ' race that is not a relay must hold athlete entries.
            StrBuff = Replace(StrBuff, "@@INOME_COGNOME.", utils.GetNCDefFmt((CType(_Partecipante, Atleta_Gara).InizialiNome_Cognome)))
            StrBuff = Replace(StrBuff, "@@CNOME_COGNOME.", utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nome_Cognome))
            StrBuff = Replace(StrBuff, "@@IG.", _Partecipante.identificativoGara)
            StrBuff = Replace(StrBuff, "@@PARTEC.", utils.GetNCDefFmt((CType(_Partecipante, Atleta_Gara).Nominativo_Setting)))
            StrBuff = Replace(StrBuff, "@@S.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizioneAbbreviata)
            StrBuff = Replace(StrBuff, "@@SQ.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.Squadra)
            StrBuff = Replace(StrBuff, "@@SD.", GetHtmlBandiere(_Partecipante.Squadra) & _Partecipante.SocDescrizione)
            StrBuff = Replace(StrBuff, "@@SE.", _Partecipante.SocDescrizione)
        End If

        ' The region code is written after the branch, so both relay and individual views get it.
        StrBuff = Replace(StrBuff, "@@RG.", _Partecipante.SocCodRegione)

        Return StrBuff

    End Function



    ''' <summary>
    ''' The caller's value is used as a path prefix, so "tpl/" becomes "tpl/Dettaglio_Atleta.htm".
    ''' </summary>
    Protected Overrides Function GetHtmlTemplateFileName(pTemplateFileName As String) As String
        Return pTemplateFileName & "Dettaglio_Atleta.htm"
    End Function
End Class

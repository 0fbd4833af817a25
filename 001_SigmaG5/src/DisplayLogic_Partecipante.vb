''' <summary>
''' Details of one participant: names, club, team code, flag path and region. It always counts as
''' one row.
''' </summary>
Public Class DisplayLogic_Partecipante
    Inherits DisplayLogic

    Const MAX_Detail_Alto As Integer = 6


    Protected _Gara As Gara
    Protected _Singoloevento As SingoloEvento


    Protected _EventoId As IndiceEvento

    Protected _templateFileName As String
    Protected _Pettorale As String
    Private _TitoloTurno As String


    Protected _Partecipante As Partecipante_gara

    ''' <summary>
    ''' The competition and heat come from the event index. The participant is looked up by bib
    ''' within that heat.
    ''' </summary>
    Public Sub New(pManifestazione As Sigma_G5.Manifestazione, PettoraleAtleta As String, pEventoId As IndiceEvento)
        MyBase.New(pManifestazione)
        _EventoId = pEventoId
        _Pettorale = PettoraleAtleta
        _Gara = pManifestazione.GetGara(pEventoId.GaraID)
        ' The heat is resolved from the same event index. The bib lookup on the next line depends
        ' on it, and its description later fills @@TURNO.
        _Singoloevento = _Manifestazione.GetSingoloEventoFromIndiceEvento(pEventoId)

        ' The lookup result is cast to Partecipante_gara. int_getData reads _Partecipante without
        ' a null check, so the bib must exist in that heat.
        _Partecipante = CType(_Singoloevento.GetPartecipanteByPettorale(_Pettorale), Partecipante_gara)

    End Sub
    ''' <summary>
    ''' This constructor takes the participant directly, with no event index. _Singoloevento stays
    ''' Nothing, so the heat title has to come from TitoloTurno, and _Pettorale comes from the
    ''' participant's identificativoGara.
    ''' </summary>
    Public Sub New(pManifestazione As Sigma_G5.Manifestazione, Pettorale_Atleta As String, p As Partecipante_gara, pGaraID As String, TitoloTurno As String)
        MyBase.New(pManifestazione)
        _EventoId = Nothing
        _Singoloevento = Nothing

        _Pettorale = p.identificativoGara
        _Gara = pManifestazione.getgara(pGaraID)
        _Partecipante = p
        _TitoloTurno = TitoloTurno

    End Sub

    ''' <summary>
    ''' Fills _ResultsData with template substitution keys, each ending in a dot. It returns 1, the
    ''' single row this participant occupies.
    ''' </summary>
    Protected Overrides Function int_getData(_Manifestazione As Sigma_G5.Manifestazione) As Integer
        Dim idxPartecipante As Integer
        Dim dizionario As New commonObj.Dizionario(My.Settings.DefaultLanguage)

        ' partecipante


        idxPartecipante = 1

        ' titolo
        If _Singoloevento IsNot Nothing Then
            ' The heat description wins over _TitoloTurno. If both are absent, @@TURNO. is not
            ' added at all.
            _ResultsData.Add("@@TURNO.", New commonObj.SubstDataElement(_Singoloevento.Descrizione))
        ElseIf _TitoloTurno IsNot Nothing Then
            _ResultsData.Add("@@TURNO.", New commonObj.SubstDataElement(_TitoloTurno))
        End If


        ' Without a competition, relays cannot be told from athletes, so the generic description
        ' fields fill every name key.
        If _Gara IsNot Nothing Then
            _ResultsData.Add("@@GARA.", New commonObj.SubstDataElement(_Gara.Intestazione))
            _ResultsData.Add("@@CODICE.", New commonObj.SubstDataElement(_Gara.Codice))
            _ResultsData.Add("@@V.", New commonObj.SubstDataElement(_Gara.Vento))

            ' nome_cognome
            If _Gara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
                ' For relays, the team description fills both name keys and @@PARTEC. gets the
                ' club. @@SD. is set empty because the club already sits in @@PARTEC.
                _ResultsData.Add("@@INOME_COGNOME.", New commonObj.SubstDataElement(_Partecipante.Descrizione))
                _ResultsData.Add("@@CNOME_COGNOME.", New commonObj.SubstDataElement(_Partecipante.Descrizione))

                _ResultsData.Add("@@PARTEC.", New commonObj.SubstDataElement(_Partecipante.SocDescrizione))
                _ResultsData.Add("@@SD.", New commonObj.SubstDataElement(""))

            Else
                ' Every non-relay participant must be an Atleta_Gara, or these casts fail.
                _ResultsData.Add("@@INOME_COGNOME.", New commonObj.SubstDataElement(utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).InizialiNome_Cognome)))
                ' Athlete names go through utils.GetNCDefFmt before substitution.
                _ResultsData.Add("@@CNOME_COGNOME.", New commonObj.SubstDataElement(utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nome_Cognome)))

                _ResultsData.Add("@@PARTEC.", New commonObj.SubstDataElement(utils.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nominativo_Setting)))
                ' For athletes the club goes into @@SD., because @@PARTEC. holds the formatted
                ' name.
                _ResultsData.Add("@@SD.", New commonObj.SubstDataElement(_Partecipante.SocDescrizione))

            End If
        Else
            ' Here @@PARTEC. repeats the generic description instead of the club.
            _ResultsData.Add("@@INOME_COGNOME.", New commonObj.SubstDataElement(_Partecipante.Descrizione))
            _ResultsData.Add("@@CNOME_COGNOME.", New commonObj.SubstDataElement(_Partecipante.Descrizione))

            _ResultsData.Add("@@PARTEC.", New commonObj.SubstDataElement(_Partecipante.Descrizione))
            _ResultsData.Add("@@SD.", New commonObj.SubstDataElement(_Partecipante.SocDescrizione))

        End If
        ' The keys from here on are added in every branch, whatever the competition type or
        ' whether a competition exists.
        _ResultsData.Add("@@IG.", New commonObj.SubstDataElement(_Partecipante.identificativoGara))
        _ResultsData.Add("@@SQ.", New commonObj.SubstDataElement(_Partecipante.Squadra))
        ' The flag image path is derived from the team code through the inherited
        ' Get_ImgBandiere_FilePath.
        _ResultsData.Add("@@BANDIERE.", New commonObj.SubstDataElement(Me.Get_ImgBandiere_FilePath(_Partecipante.Squadra)))

        ' @@S. carries the abbreviated club name, while @@SE. below carries the full one.
        _ResultsData.Add("@@S.", New commonObj.SubstDataElement(_Partecipante.SocDescrizioneAbbreviata))

        _ResultsData.Add("@@SE.", New commonObj.SubstDataElement(_Partecipante.SocDescrizione))

        ' @@RG. carries the club's region code.
        _ResultsData.Add("@@RG.", New commonObj.SubstDataElement(_Partecipante.SocCodRegione))


        ' Always 1, as no path through this method changes it.
        Return idxPartecipante
    End Function

End Class

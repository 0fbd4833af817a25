''' <summary>
''' One heat or group of a phase of a race. Participants are loaded on first use. They are rebuilt
''' from the race data only when the race has been refreshed since this event last read it.
''' </summary>
Public Class SingoloEvento

    Protected ReadOnly Property TabGara As String
    Protected ReadOnly Property Manifestazione As Manifestazione
    Private _indiceEvento As IndiceEvento


    Public Enum TipoFaseEnum
        Serie = 9
        Qualificazioni = 8
        Batteria = 0
        Sedicesimi = 1
        Quarti = 2
        Semifinale = 3
        Finale = 4
        FinaleConsolazione = 5
        ' The names Fase uses, by the letter each gives (B, E, S, F, Q).
        Batterie = Batteria
        Eliminatorie = Sedicesimi
        SerieUnica = Serie
        FinaleDiretta = Finale
        QualificazioniDirette = Qualificazioni
    End Enum
    ''' <summary>
    ''' Gives the same letters as TipoChar. The two differ only for an unmatched value, " " here and
    ''' "" there.
    ''' </summary>
    Public ReadOnly Property TipoFaseE() As String
        Get
            Select Case _Tipo
                Case TipoFaseEnum.Batteria
                    Return "B"
                Case TipoFaseEnum.FinaleConsolazione, TipoFaseEnum.Finale
                    Return "F"

                Case TipoFaseEnum.Qualificazioni, TipoFaseEnum.Quarti
                    Return "Q"
                Case TipoFaseEnum.Sedicesimi
                    Return "E"
                Case TipoFaseEnum.Semifinale, TipoFaseEnum.Serie
                    Return "S"
                Case Else
                    Return " "
            End Select

        End Get
    End Property
    Private _Tipo As TipoFaseEnum
    Private _Descrizione As String

    Private _LastRefresh As Date
    'per prove multiple usare sigla diversa  e fare case in prove multiple

    Private _Partecipanti As List(Of Partecipante_gara)

    Private _DataGenerali As TurnoDatiGenerali

    Public ReadOnly Property TipoChar() As String
        Get
            Select Case _Tipo
                Case TipoFaseEnum.Batteria
                    Return "B"
                Case TipoFaseEnum.Sedicesimi
                    Return "E"
                Case TipoFaseEnum.Qualificazioni
                    Return "Q"
                Case TipoFaseEnum.Quarti
                    Return "Q"
                Case TipoFaseEnum.Semifinale
                    Return "S"
                Case TipoFaseEnum.Finale
                    Return "F"
                Case TipoFaseEnum.FinaleConsolazione
                    Return "F"
                Case TipoFaseEnum.Serie
                    Return "S"
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    Public ReadOnly Property EventoId As String
        Get
            Return _indiceEvento.EventoId
        End Get
    End Property
    Public ReadOnly Property indiceEvento As IndiceEvento
        Get
            Return _indiceEvento
        End Get
    End Property
    Public ReadOnly Property CodiceGara As String
        Get
            Return _indiceEvento.GaraID
        End Get
    End Property
    Public ReadOnly Property FaseID As String
        Get
            Return _indiceEvento.FaseId
        End Get
    End Property

    Public Property Descrizione As String
        Get
            Return _indiceEvento.Descrizione
        End Get
        Set(value As String)
            _indiceEvento.Descrizione = value
        End Set
    End Property

    Protected Function GetGara() As Gara
        'if preso dalla manifestaizone.getgara 
        Return Manifestazione.getgara(CodiceGara)
    End Function

    ''' <summary>
    ''' ritorna una list of partecipante_gara gestendo il caso di entry null  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Partecipanti As List(Of Partecipante_gara)
        Get

            ' Each read re-sorts the held list in place with key 0, so any order set by the other
            ' getters is lost on the next read.
            If _Partecipanti Is Nothing Then
                refresh()  ' non sono che inizializzato
            End If
            Try
                _Partecipanti.Sort(New Partecipante_Sort(0))
            Catch ex As Exception
                MsgBox("unable to sort Partecipanti su ordine di partenza))")
            End Try


            Return _Partecipanti
        End Get
        Set(value As List(Of Partecipante_gara))
            _Partecipanti = value
        End Set
    End Property
    
    Public Sub New(pManifestazione As Manifestazione, pdata As String, pora As String, pdescrizione As String, pTipo As TipoFaseEnum, pCodiceGara As String, pEventoId As String, pFaseId As String)
        _indiceEvento = New IndiceEvento(pCodiceGara, pFaseId.Trim, pEventoId.Trim, pdescrizione, pdata, pora)
        ' These fill the backing fields of the read-only Manifestazione and TabGara properties.
        ' For example, GaraId "12" gives TabGara "GARA12".
        _Manifestazione = pManifestazione
        _Tipo = pTipo
        ' MinValue lets the first UpdateAfterRefresh load from any race that has been refreshed at
        ' least once.
        _LastRefresh = DateTime.MinValue
       
        _TabGara = "GARA" & _indiceEvento.GaraId

    End Sub
    Public Overrides Function ToString() As String
        Return Descrizione
    End Function
    'simula l'evento esterno di una fase cambiata
    ''' <summary>
    ''' aggiorna i nominativi  in un eventoSpecifico richiamando funzioni virtuali(ciascuno implementa le sue)
    '''  e aggiorna anche i masterData e le prestazioni di un singolo atleta richiamando metodi
    '''  virtual  e implementazioni classe born
    ''' </summary>
    ''' <remarks></remarks>
    Public Function UpdateAfterRefresh() As Boolean

        ' Order matters here: the list is rebuilt first, and only then are DNS flags set on the
        ' new entries. In the other order the flags would land on the list that is about to be
        ' replaced.
        If Manifestazione.getgara(CodiceGara).Lastrefresh > _LastRefresh Then  ' è entrato un refresh da qualche parte che ha modificato i dati tenere

            ' Overrides must set Partecipanti. updateFGDNS reads it through the getter, which
            ' calls refresh again while the list is Nothing.
            UpdateMeFromGara()

            updateFGDNS() 'aggiorna i forfait causa dns

            _LastRefresh = Now
            Return True
        Else
            'non avevo fatto refresh della gara e non ho quindi dati aggiornati
            Return False
        End If

    End Function
    ''' <summary>
    ''' si occupa di aggiornare le informazioni sui partecipanti
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub UpdateMeFromGara()

        
    End Sub
    'forzo il refresh su questa gara(ad esempio su  correzione classifica  manuale)
    Public Function refresh() As Boolean
        ' Forces the race to reload. Returns False when that reload did not move the race's
        ' Lastrefresh past this event's.
        Manifestazione.getgara(CodiceGara).Refresh()
        Return UpdateAfterRefresh()
    End Function

    '''ottieni partecipanti in ordine di presentazione(alfabetico)
    Public Function GetPartecipanti_Presentazione() As List(Of Partecipante_gara)
        Dim Aps As List(Of Partecipante_gara)

        ' Aps is the same list the event holds, not a copy, so sorting it also reorders
        ' Partecipanti.
        Aps = Partecipanti

        Aps.Sort(New Partecipante_Sort(4))
        Return Aps
    End Function
    Public Function GetPartecipanti_Risultati(IsAscending As Boolean) As List(Of Partecipante_gara)
        Dim Aps As List(Of Partecipante_gara)

        Aps = Partecipanti
        If IsAscending Then
            Aps.Sort(New Partecipante_Sort(5))
        Else
            Aps.Sort(New Partecipante_Sort(6))
        End If

        Return Aps

    End Function
    Public Function GetPartecipanti_ClassificaF() As List(Of Partecipante_gara)


        Dim Aps As List(Of Partecipante_gara)
        Aps = Partecipanti
        Aps.Sort(New Partecipante_Sort(4))

        Return Aps

    End Function
    ''' <summary>
    ''' Matches trimmed bibs. The first match wins, and Nothing is returned if there is none.
    ''' </summary>
    Public Function GetPartecipanteByPettorale(Pettorale As String) As Partecipante

        For Each item In Partecipanti
            If item.identificativoGara.Trim = Pettorale.Trim Then
                Return item
            End If
        Next
        Return Nothing
    End Function
    Private Sub updateFGDNS()
        Dim dt As DataRowCollection
        Dim item As DataRow
        Dim tipofase As String
        'richiamo I dns da db
        If Manifestazione.is_DNSEnabled Then


            ' FGDNS rows are keyed by the phase type of the race, not by FaseId.
            tipofase = GetGara.Fasi(indiceEvento.nFaseID).TipoFase

            dt = Manifestazione.DB.Data_Select("select pettorale from FGDNS where gara = '" & Replace(CodiceGara, "'", "''") & "' and fase = '" & Replace(tipofase, "'", "''") & "'")

            If dt IsNot Nothing Then
                For Each item In dt
                    ' Flags are only ever set here, never cleared. They start clean because
                    ' UpdateMeFromGara has just built a new list.
                    Me.updatePartecipanti(CStr(item(0)))
                Next
            End If
        End If
    End Sub
    Private Sub updatePartecipanti(Pettorale As String)
        Pettorale = Pettorale.Trim
        ' Blank bibs are skipped. Every entry with the bib is flagged, not only the first.
        If Pettorale <> "" Then
            For Each item In Partecipanti
                If item.identificativoGara.Trim = Pettorale Then
                    item.is_RitiratoDNS = True
                End If
            Next
        End If
    End Sub
End Class

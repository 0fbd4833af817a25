''' <summary>
''' Implements the DBInterface overrides by building SQL text against the meeting's tables and
''' turning the returned rows into the program's own objects. Most queries filter on
''' _Manifestazione.ID_Manifestazione, and caller-supplied strings placed inside quotes pass through
''' SqlText, which doubles single quotes. Int_get_Gare reads one ordered result set and groups
''' consecutive rows into Gara objects with their phase and event parameters.
''' Int_Get_Refresh_Dati_Gara later refills the participants of an existing Gara:
''' GetSQLRefreshDatiGara builds the query, Popola_TA merges rows per participant, and
''' store_Partecipante places each one. The other overrides run a single query into a list or one
''' value holder, with private helpers turning numeric codes into enums and dates into text.
''' </summary>
Public Class OleDbInterface
    Inherits DBInterface
    ''' <summary>
    ''' Hands the connection string and database type straight to DBInterface. This class keeps no
    ''' state of its own, so every query depends on the inherited _Manifestazione and the inherited
    ''' data helpers.
    ''' </summary>
    Public Sub New(ConnString As String, dbType As Integer)
        MyBase.New(ConnString, dbType)
        ' constructor base (DBInterface)
    End Sub


    ''' <summary>
    ''' Produces one pair per Manifestazione row that has a DatiGenerali row; the inner join drops
    ''' meetings without one. There is no meeting filter, so every joined meeting in the database is
    ''' listed.
    ''' </summary>
    Protected Overrides Function Int_get_ManifestazioneValuePair_List() As List(Of ManifestazioneValuePair)
        Dim elenco As New List(Of ManifestazioneValuePair)
        Dim DRC As DataRowCollection = Data_Select("Select a.Manifestazioneid ,a.Descrizione ,d.TabellaFederazioneId from Manifestazione a inner join DatiGenerali d on a.ManifestazioneID = d.ManifestazioneId ")
        For Each DR As DataRow In DRC
            ' The display text puts the id in parentheses before the description, so id 12 with
            ' description "Open" gives "(12) - Open". The id and the federation table id are also
            ' kept as numbers.
            elenco.Add(New ManifestazioneValuePair("(" + Db2int(DR(0)).ToString + ") - " + Db2str(DR(1)), Db2int(DR(0)), Db2int(DR(2))))
        Next

        Return elenco
    End Function

    ''' <summary>
    ''' Finds one heat's timing row by event code, phase order and heat number, and returns Nothing
    ''' when no row matches. Only the start time, the end-of-results time and the wind reach
    ''' TurnoDatiGenerali.
    ''' </summary>
    Protected Overrides Function Int_getTurnoExtraData(garaid As String, faseidS As String, Turnoid As String) As TurnoDatiGenerali
        Dim Sql As String
        Dim ora, vento, NTurno As String
        Dim DatiTurno As TurnoDatiGenerali
        ' faseidS is the phase letter (Fase.TipoFase); the phase order is that phase's index in Fasi.
        Dim ordine As Integer = Array.FindIndex(_Manifestazione.getgara(garaid).Fasi, Function(f) f IsNot Nothing AndAlso f.TipoFase = faseidS)
        Sql = "select orainizio ,orainizioRisultati,OraFineRisultati, datainizio,Vento ,isvento,NumeroTurno ,Codice  from GareTurniDataOraNote do"
        Sql += " inner join gareturnibase tb on do.GareTurniBaseId = tb.GareTurniBaseId inner join gare g on tb.GareId = g.GareId "
        Sql += " inner join TabellaTipoTurno ttt on tb.TabellaTipoTurnoId = ttt.TabellaTipoTurnoId "
        Sql += "  Where do.manifestazioneid =" & _Manifestazione.ID_Manifestazione
        ' Val turns the heat text into a number, so "3" gives 3 and text with no leading digits
        ' gives 0. The number goes into the query unquoted.
        Sql += " and g.codice = '" & SqlText(garaid) & "' and ttt.ordine = " & ordine & " and do.NumeroTurno = " & Val(Turnoid)
        ' Data_Select1 yields a single row or Nothing, and the check below handles both cases.
        Dim dr As DataRow = Me.Data_Select1(Sql)
        If Not dr Is Nothing Then
            ora = GetFieldString(dr("Orainizio"))
            vento = GetFieldString(dr("Vento"))
            Dim sora As String = GetFieldString(dr("OraFineRisultati"))

            ' The heat number is not taken from NumeroTurno here; TurnoDatiGenerali gets an empty
            ' string for it.
            NTurno = ""
            DatiTurno = New TurnoDatiGenerali(ora, sora, vento, NTurno)
        Else
            DatiTurno = Nothing
        End If
        Return DatiTurno
    End Function

    ''' <summary>
    ''' Reads the sex code of the first row's federal category for an event, or an empty string when
    ''' no row comes back. Relay events reach the category through the relay entry table, and
    ''' individual events reach it through the athlete.
    ''' </summary>
    Private Function get_sesso_from_categorie(pg As Parametri_Gara) As String
        Dim sql As String
        sql = "Select top 1 tfg.sesso from "
        If pg.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
            sql += " atletigarestaffette a inner join gare g on a.GareId = g.GareId"
        Else
            sql += " atletigare agg inner join atleta a on agg.AtletaId = a.AtletaId inner join gare g on agg.GareId = g.GareId "
        End If

        ' Both branches give the alias a to the table that holds the category id, so this shared
        ' tail joins through a.TabellaFederaleCategorieId in either case. The left join keeps
        ' entrants that have no category.
        sql += " 
                 left join TabellaFederaleCategorie tfg on a.TabellaFederaleCategorieId= tfg.TabellaFederaleCategorieId 
                 where g.codice = '" & SqlText(pg.codiceGara) & "' and g.manifestazioneid =" & _Manifestazione.ID_Manifestazione

        Dim Gdr As DataRow

        Gdr = Me.Data_Select1(sql)
        Dim retsesso As String = ""
        If Not Gdr Is Nothing Then
            retsesso = GetFieldString(Gdr(0))
        End If
        Return retsesso
    End Function


    ''' <summary>
    ''' Loads every event of the meeting in one query and folds the rows into Gara objects. A change
    ''' of codiceGara closes the previous event and starts a new Parametri_Gara. Inside an event, a
    ''' change of phase order sets up that phase, and a change of heat number fills that heat's
    ''' parameters. def_Language 0 picks the _IT description columns, and any other value picks the
    ''' _EN ones.
    ''' </summary>
    Protected Overrides Function Int_get_Gare(def_Language As Integer) As List(Of Gara)

        Dim sql As String

        sql = "select g.GareId as IDGara, gtb.TabellatipoTurnoId as idtipoFase,gtdn.NumeroTurno ,gtdn.DataInizio ,gtdn.OraInizio ,cgp.distanza as passaggio
         ,g.descrizione as intestazione,g.descrizionebreve as intbreve
,tfg.codice as codicefed,gtb.NumeroTurni as NumTurni ,gtb.NumeroCorsie ,tst.codice as tipost,g.tabellatipogaraid as tipogara,vento,tfg.isCorsaSuStrada as iscorsastrada
,tfg.IsUtilizzoCorsia as iscorsiarequired,g.codice as CodiceGara,ud.TabellaUfficializzazioneDatiStatoId as statusTurno"
        If def_Language = 0 Then
            sql = sql & ", tt.Descrizione_sing_IT as descrizioneFase,tt.Descrizione_Plur_IT as descrizioneFasi"
        Else
            sql = sql & ", tt.Descrizione_sing_EN as descrizioneFase,tt.Descrizione_Plur_EN as descrizioneFasi"

        End If

        sql = sql &
        ",tt.Ordine as IdFase ,g.tabellatipologiagaraid

from GareTurniDataOraNote GTDN 
inner join GareTurniBase GTB on GTB.GareTurniBaseId=GTDN.GareTurniBaseId
inner join Gare G on g.GareId=GTB.GareId
inner join TabellaTipoGara tg on tg.TabellaTipoGaraId=g.TabellaTipoGaraId
inner join TabellaTipoTurno tt on tt.TabellaTipoTurnoId=GTB.TabellaTipoTurnoId
inner join TabellaSerieTurni tst on tst.TabellaSerieTurniId=g.TabellaSerieTurniId
inner join TabellaFederaleGare tfg on tfg.TabellaFederaleGareId = g.TabellaFederaleGareId
left join GareCorsaPassaggi  cgp on cgp.GareId=g.GareId
left join UfficializzazioneDati ud on ud.GareTurniBaseId = gtb.GareTurniBaseId  "

        sql = sql & " Where gtdn.manifestazioneid =" & _Manifestazione.ID_Manifestazione
        ' The grouping below depends on this order. Rows of one event id must be consecutive, or
        ' the same code would come back later and be built into a second Gara.
        sql = sql & " order by gtb.gareid, gtb.TabellatipoTurnoId,gtdn.NumeroTurno ,gtdn.OraInizio,cgp.distanza "
        ' DicoF provides the Serie and Turno labels in the requested language, which become the
        ' event-level description of the parameters.
        Dim DicoF As New Dizionario(def_Language)
        Dim DataRow As DataRow
        Dim codicef As String = ""

        Dim oldgareId As String = ""
        Dim idtipoFase As Integer
        Dim numeroturnoprec As Integer = 0

        Dim intestazioneD As String = ""
        Dim KindOfGara As Integer
        Dim ggaraID As String = ""

        Dim intbreve As String = ""
        Dim ISWSET As Boolean
        Dim isCorsaStrada As Boolean
        Dim ISCOR As Boolean
        Dim idfase As Integer
        Dim idfaseprec As Integer = 0
        Dim idfasePassaggi As Integer = 0
        Dim nEventi As Integer
        Dim tipovento As String = ""
        Dim ngare As New List(Of Gara)
        Dim Sesso As String = ""
        Dim _codgara As String = ""

        Dim g As Gara
        Dim P_Gara As Parametri_Gara = Nothing
        Dim L_ParametriFase = New List(Of Parametri_Fase)
        Dim nturno As Integer
        Dim passaggio As String = ""

        ' Keeps the current event's tabellatipologiagaraid until the Gara is created.
        Dim iscontinuasuStrada As Integer = 0
        ' If the query or the final step fails, the outer catch shows a message box, and the list
        ' still holds the events completed before the error.
        Try
            Dim DRC As DataRowCollection = Data_Select(sql)
            If Not DRC Is Nothing Then
                For Each DataRow In DRC
                    ' Each row has its own Try, so a failing row is written to the console and
                    ' skipped. If the failure happens while a new event is starting, P_Gara can
                    ' stay Nothing, and every later row of that code fails the same way until the
                    ' code changes.
                    Try
                        _codgara = GetFieldString(DataRow("codiceGara"))
                        Console.WriteLine(" codGara:" & _codgara & vbCrLf)
                        ' A new code ends the previous event: its sex is looked up, the Gara is
                        ' created from the accumulated values, its phases are filled from P_Gara,
                        ' and it is added to the list.
                        If _codgara <> oldgareId Then
                            ' oldgareId is empty only before the first row, so nothing is emitted
                            ' then. A P_Gara that never got built is dropped as well.
                            If oldgareId <> "" AndAlso P_Gara IsNot Nothing Then
                                Sesso = get_sesso_from_categorie(P_Gara)
                                g = Gara.CreateNewGara(_Manifestazione, ggaraID, intestazioneD, intbreve, codicef, passaggio.Trim, tipovento, Sesso, isCorsaStrada, iscontinuasuStrada, P_Gara)
                                g.Fasi_Populate(P_Gara)
                                ngare.Add(g)
                            End If
                            ' The per-event accumulators are reset. idfaseprec and numeroturnoprec
                            ' go back to 0, so the first row's phase order and heat number count
                            ' as changes and get initialized.
                            L_ParametriFase.Clear()
                            P_Gara = Nothing
                            numeroturnoprec = 0
                            idfaseprec = 0
                            oldgareId = _codgara
                            iscontinuasuStrada = Db2int(DataRow("tabellatipologiagaraid"))
                            passaggio = ""
                            codicef = GetFieldString(DataRow("CodiceFed"))

                            ggaraID = _codgara
                            intestazioneD = GetFieldString(DataRow("Intestazione"))
                            intbreve = GetFieldString(DataRow("intbreve"))


                            KindOfGara = Db2int(DataRow("TipoGara"))
                            ' Codes 1 and 6 are the ones IntGet_TipoGaraE_From_TipoGara maps to
                            ' Corsa and Staffetta. This flag is passed to Parametri_Gara and picks
                            ' five events per phase below.
                            ISWSET = IIf(KindOfGara = 1 Or KindOfGara = 6, True, False)

                            Dim tipost As String = GetFieldString(DataRow("TipoST"))

                            Dim iscampioneV As Boolean = IIf(tipost = "S", True, False)

                            tipovento = GetFieldString(DataRow("Vento"))
                            If tipovento = "" Then tipovento = "N"
                            ' These flags are read as text and count as true only when the text is
                            ' exactly "1".
                            isCorsaStrada = IIf(GetFieldString(DataRow("IsCorsaStrada")) = "1", True, False)
                            ISCOR = IIf(GetFieldString(DataRow("isCorsiaRequired")) = "1", True, False)

                            ' Picks the event count for Parametri_Gara. tipost "S" gives 1 with
                            ' the Serie label, the ISWSET codes give 5 with the Turno label, and
                            ' any other case gives 2 with an empty label. So TipoGara 2 with a
                            ' tipost other than "S" gives 2.
                            If tipost = "S" Then
                                nEventi = 1
                                P_Gara = New Parametri_Gara(_codgara, nEventi, def_Language, IntGet_TipoGaraE_From_TipoGara(KindOfGara), iscampioneV, ISWSET, Me._Manifestazione.Formato_Nominativo)
                                P_Gara.ParametriGara.Descrizione = DicoF.Serie
                            Else
                                If ISWSET Then
                                    nEventi = 5
                                    P_Gara = New Parametri_Gara(_codgara, nEventi, def_Language, IntGet_TipoGaraE_From_TipoGara(KindOfGara), iscampioneV, ISWSET, Me._Manifestazione.Formato_Nominativo)
                                    P_Gara.ParametriGara.Descrizione = DicoF.Turno
                                Else
                                    nEventi = 2
                                    P_Gara = New Parametri_Gara(_codgara, nEventi, def_Language, IntGet_TipoGaraE_From_TipoGara(KindOfGara), iscampioneV, ISWSET, Me._Manifestazione.Formato_Nominativo)
                                    P_Gara.ParametriGara.Descrizione = ""
                                End If
                            End If


                        End If


                        ' idfase is TabellaTipoTurno.Ordine and is used one-based, so Ordine 1
                        ' fills ParametriFasi(0). An Ordine of 0 would index -1, and the row would
                        ' end in the catch.
                        idfase = Db2int(DataRow("idfase"))
                        idtipoFase = Db2int(DataRow("idtipofase"))
                        nturno = Db2int(DataRow("NumeroTurno"))

                        ' First row of a new phase: its event slots are sized from NumTurni and
                        ' the phase type, and its planned and effective date-time both come from
                        ' this row.
                        If idfaseprec <> idfase Then
                            numeroturnoprec = 0
                            Dim tNTurni As Integer = Db2int(DataRow("NumTurni"))
                            P_Gara.ParametriFasi(idfase - 1).InitEventi(tNTurni, IntGetTipoFaseEnumFromIdTipoTurno(idtipoFase))
                            P_Gara.ParametriFasi(idfase - 1).isCorsiaRequired = ISCOR
                            P_Gara.ParametriFasi(idfase - 1).Descrizione = GetFieldString(DataRow("DescrizioneFasi"))
                            P_Gara.ParametriFasi(idfase - 1).DataeOraPianificata = GetdataFromdbdate_ora(DataRow("DataInizio"), GetFieldString(DataRow("OraInizio")))
                            P_Gara.ParametriFasi(idfase - 1).DataeOraEffettiva = P_Gara.ParametriFasi(idfase - 1).DataeOraPianificata
                            ' idfasePassaggi remembers the first phase seen for the event; only
                            ' that phase's rows add to the passing-distance string.
                            If idfaseprec = 0 Then idfasePassaggi = idfase
                            idfaseprec = idfase
                        End If
                        ' Several rows can share one heat, one for each passing distance, and only
                        ' the first sets that heat. nturno is one-based, so heat 2 writes
                        ' ParametriEventi(1). A description D with heat 3 gives the label "D 3".
                        If numeroturnoprec <> nturno Then
                            P_Gara.ParametriFasi(idfase - 1).ParametriEventi(nturno - 1).Descrizione = GetFieldString(DataRow("DescrizioneFase")) + " " & nturno
                            P_Gara.ParametriFasi(idfase - 1).ParametriEventi(nturno - 1).DataeOraPianificata = GetdataFromdbdate_ora(DataRow("DataInizio"), GetFieldString(DataRow("OraInizio")))
                            P_Gara.ParametriFasi(idfase - 1).ParametriEventi(nturno - 1).DataeOraEffettiva = P_Gara.ParametriFasi(idfase - 1).ParametriEventi(nturno - 1).DataeOraPianificata
                            Dim statusT As Integer = Db2int(DataRow("statusTurno"))
                            ' Status code 1 maps to Is_Ufficiale, 2 to isUfficioso and 3 to
                            ' isModificato. Any other value, 0 included, leaves the heat as
                            ' isNotSet.
                            Select Case statusT
                                Case 2
                                    P_Gara.ParametriFasi(idfase - 1).ParametriEventi(nturno - 1).stato = Gara_Status.TipoFlagEnum.isUfficioso
                                Case 1
                                    P_Gara.ParametriFasi(idfase - 1).ParametriEventi(nturno - 1).stato = Gara_Status.TipoFlagEnum.Is_Ufficiale

                                Case 3
                                    P_Gara.ParametriFasi(idfase - 1).ParametriEventi(nturno - 1).stato = Gara_Status.TipoFlagEnum.isModificato
                                Case Else
                                    P_Gara.ParametriFasi(idfase - 1).ParametriEventi(nturno - 1).stato = Gara_Status.TipoFlagEnum.isNotSet
                            End Select
                            numeroturnoprec = nturno
                        End If
                        ' Each distance is padded to five characters, left-aligned. Only heat-1
                        ' rows of the first phase contribute, which skips the copies the passing-distance join makes
                        ' for the other heats. For example, 1000 and 2000 give "1000 2000 ", which
                        ' is trimmed to "1000 2000" when the event is built.
                        Dim appo As String = LSet(GetFieldString(DataRow("passaggio")).Trim, 5)
                        If appo <> "" And nturno = 1 And idfase = idfasePassaggi Then
                            passaggio += appo
                        End If
                    Catch ex As Exception
                        Console.WriteLine("Errore Gara:" & _codgara & "  Err:" & ex.Message)
                    End Try
                Next

            End If
            ' The last event has no later code change to close it, so it is emitted here with the
            ' same steps as in the loop.
            If oldgareId <> "" AndAlso P_Gara IsNot Nothing Then
                Sesso = get_sesso_from_categorie(P_Gara)
                g = Gara.CreateNewGara(_Manifestazione, ggaraID, intestazioneD, intbreve, codicef, passaggio.Trim, tipovento, Sesso, isCorsaStrada, iscontinuasuStrada, P_Gara)
                g.Fasi_Populate(P_Gara)
                ngare.Add(g)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
        Return ngare
    End Function

    ''' <summary>
    ''' Converts with CDate and formats as yyyyMMdd when isdbdate is True, or as dd/MM/yyyy
    ''' otherwise. The / in that pattern is the current culture's date separator. Nothing, or a
    ''' value CDate rejects, gives an empty string.
    ''' </summary>
    Private Function Dbdate2text(o As Object, Optional isdbdate As Boolean = False) As String

        If o Is Nothing Then Return ""
        Try
            Dim dt As Date = CDate(o)

            If isdbdate = True Then
                Return dt.ToString("yyyyMMdd")
            Else
                Return dt.ToString("dd/MM/yyyy")
            End If


        Catch ex As Exception

        End Try
        Return ""

    End Function


    ''' <summary>
    ''' Returns a default DataeOra unless a date is present and the time text is exactly five
    ''' characters, as in "09:30". A Nothing time throws on Length inside the Try and so also
    ''' returns the default.
    ''' </summary>
    Private Function GetdataFromdbdate_ora(dt As Object, ora As String) As DataeOra
        Dim dd As New DataeOra
        Try
            If dt IsNot Nothing AndAlso ora.Length = 5 Then dd = New DataeOra(Dbdate2text(dt), ora)
        Catch ex As Exception

        End Try
        Return dd
    End Function

    ''' <summary>
    ''' Maps the numeric event type codes 1 to 7 onto Gara.TipoGaraEnum. Any other code throws
    ''' NotImplementedException. Inside Int_get_Gare's row Try, that exception makes the event's
    ''' rows fail.
    ''' </summary>
    Private Function IntGet_TipoGaraE_From_TipoGara(TTipoGara As Integer) As Gara.TipoGaraEnum
        Select TTipoGara
            Case 1 'Corsa
                Return Gara.TipoGaraEnum.Corsa
            Case 2 'Alto
                Return Gara.TipoGaraEnum.Alto
            Case 3 'Lungo
                Return Gara.TipoGaraEnum.lungo
            Case 4 'Disco
                Return Gara.TipoGaraEnum.disco
            Case 5 'peso
                Return Gara.TipoGaraEnum.peso


            Case 6
                Return Gara.TipoGaraEnum.Staffetta

            Case 7
                Return Gara.TipoGaraEnum.Folder
            Case Else
                Throw New NotImplementedException()
        End Select
    End Function

    ''' <summary>
    ''' Turns a TabellaTipoTurno id into the phase enum. Codes 5 and 7 both give Finale, and 8 and 9
    ''' both give Serie. Unlisted codes throw NotImplementedException.
    ''' </summary>
    Private Function IntGetTipoFaseEnumFromIdTipoTurno(TipoTurno As Integer) As SingoloEvento.TipoFaseEnum
        Select TipoTurno
            Case 1
                Return SingoloEvento.TipoFaseEnum.Batteria
            Case 2
                Return SingoloEvento.TipoFaseEnum.Sedicesimi
            Case 3
                Return SingoloEvento.TipoFaseEnum.Quarti
            Case 4
                Return SingoloEvento.TipoFaseEnum.Semifinale
            Case 5
                Return SingoloEvento.TipoFaseEnum.Finale
            Case 6
                Return SingoloEvento.TipoFaseEnum.Qualificazioni
            Case 7
                Return SingoloEvento.TipoFaseEnum.Finale
            Case 8 'serie pallavol
                Return SingoloEvento.TipoFaseEnum.Serie
            Case 9 'fase a sorteggio
                Return SingoloEvento.TipoFaseEnum.Serie

            Case Else
                Throw New NotImplementedException()
        End Select
    End Function
    ''' <summary>
    ''' Maps the same codes to the same values as IntGetTipoFaseEnumFromIdTipoTurno and throws for
    ''' the others.
    ''' </summary>
    Private Function IntGetIdTipoTurnoFromTipoFaseEnum(TipoTurno As Integer, g As Gara) As SingoloEvento.TipoFaseEnum
        Select TipoTurno
            Case 1
                Return SingoloEvento.TipoFaseEnum.Batteria
            Case 2
                Return SingoloEvento.TipoFaseEnum.Sedicesimi
            Case 3
                Return SingoloEvento.TipoFaseEnum.Quarti
            Case 4
                Return SingoloEvento.TipoFaseEnum.Semifinale
            Case 5
                Return SingoloEvento.TipoFaseEnum.Finale
            Case 6
                Return SingoloEvento.TipoFaseEnum.Qualificazioni
            Case 7
                Return SingoloEvento.TipoFaseEnum.Finale

            Case 8 'serie pallavol
                Return SingoloEvento.TipoFaseEnum.Serie
            Case 9 'fase a sorteggio
                Return SingoloEvento.TipoFaseEnum.Serie

            Case Else
                Throw New NotImplementedException()
        End Select
    End Function

    ''' <summary>
    ''' Returns True with no condition, so this back end reports the capability behind
    ''' Int_Get_updateFGDNS as available.
    ''' </summary>
    Protected Overrides Function Int_isFGDNSEnabled() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Lists the height progression for one event, ordered by the progression value. Group and
    ''' value stay as text. The query runs through _Manifestazione.DB instead of this instance's
    ''' Data_Select.
    ''' </summary>
    Protected Overrides Function Int_Get_Lista_Progressioni_Alto(p_Gara As Gara) As List(Of Progressione)

        Dim sql As String

        sql = "select ttt.Ordine as idturno ,gtbp.NumeroTurno as Gruppo,progressione as misura ,gtb.TabellaTipoTurnoId as TipoFase
                    from GareTurniBaseProgressioni gtbp
                    inner join GareTurniBase gtb on gtb.GareTurniBaseId=gtbp.GareTurniBaseId
                    inner join Gare gr on gr.GareId = gtb.Gareid
                    inner join tabellatipoturno ttt on ttt.TabellaTipoTurnoId = gtb.TabellaTipoTurnoId "

        sql = sql & " where gr.codice = '" & SqlText(p_Gara.Codice) & "'"
        sql = sql & " and gr.ManifestazioneID = " & _Manifestazione.ID_Manifestazione
        sql = sql & " order by gtbp.progressione"
        Dim ListP As List(Of Progressione)
        ListP = New List(Of Progressione)
        Dim DRC As DataRowCollection = _Manifestazione.DB.Data_Select(sql)
        ' passo starts at 0, the Integer default, and counts rows in the query order. So the
        ' lowest progression gets step 0, the next gets 1, and so on.
        Dim passo As Integer
        For Each DR As DataRow In DRC
            ' An unknown TipoFase code throws here, and with no Try in this method the exception
            ' reaches the caller.
            ListP.Add(New Progressione(IntGetTipoFaseEnumFromIdTipoTurno(Db2int(DR("TipoFase"))), GetFieldString(DR("Gruppo")), passo, GetFieldString(DR("misura"))))
            passo += 1
        Next

        Return ListP
    End Function

    ''' <summary>
    ''' Returns the bib numbers listed in AtletiGareDNS for one event and one phase order, one
    ''' string per row. The query has no ORDER BY, so the list comes in whatever order the database
    ''' returns.
    ''' </summary>
    Protected Overrides Function Int_Get_updateFGDNS(g As Gara, nfaseId As Integer) As List(Of String)

        Dim sql As String

        sql = " select ag.Pettorale  from 
                     AtletiGareDNS agd 
                     inner join atletigare ag on agd.AtletiGareId = ag.AtletiGareId 
                     inner join gare g on ag.GareId = g.GareId 
                     inner join GareTurniBase gtb on agd.GareTurniBaseId = gtb.GareTurniBaseId 
                     inner join TabellaTipoTurno ttt on ttt.TabellaTipoTurnoId = gtb.TabellaTipoTurnoId 
                     where g.codice = '" & SqlText(g.Codice) & "' and g.ManifestazioneId = " & _Manifestazione.ID_Manifestazione & "  and ttt.ordine = " & nfaseId


        Dim ListP As List(Of String)
        ListP = New List(Of String)
        Dim DRC As DataRowCollection = _Manifestazione.DB.Data_Select(sql)
        For Each DR As DataRow In DRC
            ListP.Add(GetFieldString(DR(0)))

        Next

        Return ListP
    End Function


    ''' <summary>
    ''' Builds one Medagliere_Item per table row of the meeting. CodClas is an empty literal in the
    ''' query, and region and province come from left joins, so clubs without them still appear.
    ''' </summary>
    Protected Overrides Function Int_GetMedagliere() As List(Of Medagliere_Item)

        Dim sql As String
        Dim DR As DataRow
        sql = "Select '' as CodClas,s.Codice as CodSoc,classifica,parita,oro,argento,bronzo,altre,totale 
,s.Denominazione ,s.DenominazioneBreve as abbreviazione ,s.TabellaTipoSocietaIscrizioniId ,r.Sigla as codregione ,pr.Sigla as codprovincia 
from medagliere md
inner join societa s on md.SocietaId = s.SocietaId 
left join TabellaRegioniNazioni  r on s.TabellaRegioniNazioniId = r.TabellaRegioniNazioniId 
left join TabellaProvince pr on pr.TabellaProvinceId = s.TabellaProvinceId 
where md.manifestazioneid = " & _Manifestazione.ID_Manifestazione

        Dim DRC As DataRowCollection = _Manifestazione.DB.Data_Select(sql)
        Dim elmedagliere As Medagliere_Item

        Dim Lmedagliere As New List(Of Medagliere_Item)
        If Not DRC Is Nothing Then
            For Each DR In DRC
                elmedagliere = New Medagliere_Item(GetFieldString(DR("CodClas")), GetFieldString(DR("CodSoc")), GetFieldString(DR("Classifica")), GetFieldString(DR("parita")),
                                                 GetFieldString(DR("Oro")), GetFieldString(DR("Argento")), GetFieldString(DR("Bronzo")), GetFieldString(DR("Altre")),
                                                 GetFieldString(DR("Totale")), GetFieldString(DR("Denominazione")), GetFieldString(DR("abbreviazione")), GetFieldString(DR("codregione")), GetFieldString(DR("codprovincia")))
                Lmedagliere.Add(elmedagliere)
            Next

        End If
        Return Lmedagliere
    End Function

    ''' <summary>
    ''' Reads the current and next bib for one event, heat number and phase order. isFound is set
    ''' only when a row exists; otherwise the defaults of a new cPettoraliPedana are returned.
    ''' </summary>
    Protected Overrides Function Int_GetPettoralePedana(garaidx As IndiceEvento) As cPettoraliPedana
        Dim sql As String

        sql = " select agrp.ManifestazioneId  ,g.codice,agrp.NumeroTurno ,ttt.ordine,agrp.PettoraleAttuale ,agrp.PettoraleProssimo 
from AtletiGareRisultatiPedana agrp
inner join gareturnibase gtb on agrp.GareTurniBaseId = gtb.GareTurniBaseId 
inner join gare g on gtb.gareid = g.gareid
inner join TabellaTipoTurno ttt on gtb.TabellaTipoTurnoId = ttt.TabellaTipoTurnoId 
where agrp.manifestazioneid = " & _Manifestazione.ID_Manifestazione & " and g.codice ='" & SqlText(garaidx.GaraID) & "' and agrp.NumeroTurno = " & garaidx.nEventoID & " and ttt.ordine =" & garaidx.FaseID

        Dim retval As New cPettoraliPedana
        Dim Dr As DataRow = Data_Select1(sql)
        If Dr IsNot Nothing Then
            retval.CurrPettorale = GetFieldString(Dr("PettoraleAttuale"))
            retval.NextPettorale = GetFieldString(Dr("PettoraleProssimo"))
            retval.isFound = True
        End If
        Return retval
    End Function

    ''' <summary>
    ''' Reads the header fields of the given meeting, with the query filtered only on
    ''' Manifestazione_Id. The start and end dates are returned as dd/MM/yyyy text through
    ''' Dbdate2text.
    ''' </summary>
    Protected Overrides Function Int_Get_Manifestazione_DatiGenerali(Manifestazione_Id As Integer, Federazione_Id As Integer) As Manifestazione_DatiGenerali
        Dim ris As New Manifestazione_DatiGenerali
        Dim Sql As String
        Dim dr As DataRow

        Sql = "Select intestazione1,intestazione2,DataInizio,DataFine,Organizzazione,intestazione3 ,sponsor,Localita,Cronometraggio from DatiGenerali"
        Sql = Sql & " where ManifestazioneID =" & Manifestazione_Id
        dr = Me.Data_Select1(Sql)
        If Not dr Is Nothing Then


            ris.intestazione1 = GetFieldString(dr.Item("intestazione1"))
            ris.intestazione2 = GetFieldString(dr.Item("intestazione2"))
            ris.intestazione3 = GetFieldString(dr.Item("intestazione3"))
            ris.datainizio = Dbdate2text(dr.Item("datainizio"))
            ris.DataFine = Dbdate2text(dr.Item("DataFine"))
            ris.Organizzazione = GetFieldString(dr.Item("Organizzazione"))
            ris.sponsor = GetFieldString(dr.Item("sponsor"))
            ris.Località = GetFieldString(dr.Item("Localita"))
            ris.ElaborazioneCronometraggio = GetFieldString(dr.Item("Cronometraggio"))
        Else
            ' A missing row is reported to the user as an unreachable database, but the empty
            ' result is still returned to the caller.
            MsgBox("database non raggiungibile Verificare/Modificare il percorso e chiudere l'applicazione")
        End If

        Return ris
    End Function

    ''' <summary>
    ''' Builds one SELECT for the participants of p_Gara. The column lists differ by event type but
    ''' share the aliases that int_Set_TA and its variants read, such as PartecipanteId, FaseId,
    ''' TurnoId, prestazione and ID_TIPOCL. isDNS builds the version for entries in AtletiGareDNS
    ''' with fixed placeholder result columns. isAddSQLO appends the ORDER BY, which is left off
    ''' when this text is the first half of a UNION.
    ''' </summary>
    Private Function GetSQLRefreshDatiGara(isDNS As Boolean, p_Gara As Gara, isAddSQLO As Boolean) As String
        Dim sql As String
        ' Orders by event, phase order, heat and running order. Each branch then appends the
        ' participant id, and Alto also appends the height, so all rows of one participant end up
        ' next to each other.
        Dim sqlO As String = " order by g.gareid,ttt.ordine,agr.numeroturno,agr.ordineturno"
        Dim sqlF As String = " Where gtb.manifestazioneid = " & Me._Manifestazione.ID_Manifestazione & " and g.Codice='" & SqlText(p_Gara.Codice) & "'"
        If isDNS Then
            ' In the DNS version, participants whose result row has
            ' TabellaRisultatiNonClassificatiId 0 are left out by this NOT EXISTS test.
            sqlF = sqlF + " and not exists(select * from AtletiGareRisultati agrEX where agrEX.TabellaRisultatiNonClassificatiId=0 and agrex.AtletiGareRisultatiId=agr.AtletiGareRisultatiId)"
        End If
        Dim sqlFrom As String = " FROM "

        Dim sqlSelect As String = "SELECT g.ManifestazioneId , g.codice ,ttt.ordine as FaseId   ,agr.numeroTurno as TurnoId ,OrdineTurno as sequenza_o_corsia
                    , UltimoPiazz ,Passaggio  ,iscampione 
                  ,agr.TabellaRisultatiNonClassificatiId, trn.Sigla as soc_Sigla_Regione , tpr.sigla as soc_Sigla_Provincia 
                  ,s.Codice as soc_Codice ,s.Denominazione as soc_Denominazione ,s.DenominazioneBreve as soc_Abbreviazione
                  ,ud.TabellaUfficializzazioneDatiStatoId as statusTurno
                  ,g.gareid ,gtb.TabellaTipoTurnoId as idTipoTurno
                  ,trnc.Codice as TIPOCL,trnc.Descrizione
               "

        ' Relay entries come from AtletiGareStaffette and have no athlete columns. The DNS version
        ' joins on alias ag, which only the non-relay FROM defines, and Int_Get_Refresh_Dati_Gara
        ' requests it only for non-relay events.
        If p_Gara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then

            'NON concidered DNS

            sqlFrom = sqlFrom & " AtletiGareStaffette ags 
                    
                      left join AtletiGareRisultati agr on ags.AtletiGareStaffetteId=agr.AtletiGareStaffetteId  
                      left join AtletiGareStaffetteRisultati agsr on agsr.AtletiGareRisultatiId=agr.AtletiGareRisultatiId
            		  inner join Societa s on s.SocietaId=ags.Societaid"
            sqlSelect = sqlSelect & " ,ags.AtletiGareStaffetteId as PartecipanteId,ags.Descrizione as partecipante_Nominativo,agsr.Vento as Partecipante_Vento ,ags.Pettorale ,ags.PersonalBestNormalizzato ,ags.AccreditoNormalizzato"
            sqlO = sqlO & " ,ags.AtletiGareStaffetteId "

        Else
            sqlFrom = sqlFrom & " Atletigare ag
                   
                      left join AtletiGareRisultati agr on agr.AtletiGareId=ag.AtletiGareId
                      inner join atleta a on a.AtletaId=ag.AtletaId
                      inner join Societa s on s.SocietaId=a.SocietaGareggiaId "
            sqlO = sqlO & ",ag.AtletiGareId "
            sqlSelect = sqlSelect & ",a.nome as atleta_Nome,a.cognome as Atleta_Cognome,ag.pettorale,a.numerotessera as NTessera,datanascita
                     ,a.nominativo as Partecipante_Nominativo
                     ,ag.AtletiGareId as PartecipanteId ,ag.PersonalBestNormalizzato ,ag.AccreditoNormalizzato"
            ' Each event type adds its own result columns and joins. Corsa adds wind and reaction
            ' time. lungo, disco and peso add six attempts and six winds. Alto adds one row per
            ' attempted height through the progression tables.
            Select Case p_Gara.TipoGaraE

                Case Gara.TipoGaraEnum.Corsa
                    sqlSelect = sqlSelect + " ,agrc.Vento as Partecipante_Vento,agrc.ReactionTime "
                    sqlFrom = sqlFrom + "left join AtletiGareRisultatiCorsa agrc on agr.AtletiGareRisultatiId=agrc.AtletiGareRisultatiId"

                Case Gara.TipoGaraEnum.lungo, Gara.TipoGaraEnum.disco, Gara.TipoGaraEnum.peso
                    sqlSelect = sqlSelect + ",Prestazione1,Prestazione2,Prestazione3,Prestazione4,Prestazione5,Prestazione6,Vento1,Vento2,Vento3,Vento4,Vento5,Vento6 ,OrdineFinalisti,agrsl.Vento as Partecipante_Vento "
                    sqlFrom = sqlFrom + "left join  AtletiGareRisultatiSaltiLanci agrsl on agr.AtletiGareRisultatiId=agrsl.AtletiGareRisultatiId"

                Case Gara.TipoGaraEnum.Alto
                    sqlSelect = sqlSelect + ",gtbp.Progressione as ProgressioniAlto,'' as Partecipante_Vento
	                        ,agrsa.Nulli as alto_Nulli ,agrsa.Tentativo as alto_Tentativo
				            ,agrsap.ProgressioneRisultato1 as Alto_Ris1 ,agrsap.ProgressioneRisultato2 as Alto_Ris2 ,agrsap.ProgressioneRisultato3 as Alto_Ris3"
                    sqlFrom = sqlFrom + "left join  AtletiGareRisultatiSaltoInAlto agrsa on agr.AtletiGareRisultatiId=agrsa.AtletiGareRisultatiId
                             left join  AtletiGareRisultatiSaltoInAltoProgressioni agrsap on agrsa.AtletiGareRisultatiSaltoInAltoId=agrsap.AtletiGareRisultatiSaltoInAltoId
                             left join  GareTurniBaseProgressioni gtbp on gtbp.GareTurniBasePassaggiProgressioniId=agrsap.GareTurniBaseProgressioniId"
                    sqlO = sqlO + " ,gtbp.Progressione"
            End Select

        End If
        ' These six columns match, one for one, the six the other version adds below, which UNION
        ' requires. DNS rows get the text 'DNS', code 5 and empty rankings.
        If isDNS Then
            sqlSelect = sqlSelect + " ,'DNS' as prestazione "
            sqlSelect = sqlSelect + " ,5 as ID_TIPOCL ,NULL as classificaFinale ,NULL as ClassificaTurno "
            sqlSelect = sqlSelect + ",'' as RK_SIGLA,'' as RK_CODICECATEGORIA "
            ' For DNS rows the heat comes from AtletiGareDNS itself, and the classification row is
            ' fixed at id 5.
            sqlFrom = sqlFrom + "      inner join AtletiGareDNS agdns on agdns.AtletiGareId = ag.AtletiGareId 
					       left join GareTurniBase gtb on agdns.GareTurniBaseId=gtb.GareTurniBaseId
                           Left Join TabellaRisultatiNonClassificati as trnc on trnc.TabellaRisultatiNonClassificatiId = 5"

        Else

            If p_Gara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
                sqlSelect = sqlSelect + " , agr.prestazione as prestazione"
            Else
                sqlSelect = sqlSelect + " ,agr.prestazione "
            End If
            sqlSelect = sqlSelect + "  ,agr.TabellaRisultatiNonClassificatiId as ID_TIPOCL ,ClassificaFinale ,ClassificaTurno "
            ' Language 0 takes the _IT record label and category code, and any other value takes
            ' the _EN ones.
            If _Manifestazione.def_language = 0 Then
                sqlSelect = sqlSelect + ",ttrk.SIGLA_IT as RK_SIGLA,tfcrk.CODICEIT as RK_CODICECATEGORIA "
            Else
                sqlSelect = sqlSelect + ",ttrk.SIGLA_EN as RK_SIGLA,tfcrk.CODICEEN as RK_CODICECATEGORIA "
            End If


            sqlFrom = sqlFrom + " inner join GareTurniBase gtb on gtb.GareTurniBaseId=agr.GareTurniBaseId
                   
                      Left Join TabellaRisultatiNonClassificati as trnc on trnc.TabellaRisultatiNonClassificatiId = agr.TabellaRisultatiNonClassificatiId"
            ' A result linked to more than one record row comes back once for each record.
            sqlFrom = sqlFrom + " left join atletigarerisultatirecord agrrk on agr.AtletiGareRisultatiId = agrrk.AtletiGareRisultatiId 
                  left join TabellaTipoRecord ttrk on agrrk.TabellaTipoRecordId = ttrk.TabellaTipoRecordId 
                  left join tabellafederalecategorie tfcrk on agrrk.TabellaFederaleCategorieId = tfcrk.TabellaFederaleCategorieId "

        End If
        ' Joins shared by every version. They need the aliases gtb and s, which every branch above
        ' defines.
        sqlFrom = sqlFrom + " 
                    inner join Gare g on g.GareId=gtb.GareId 
                    inner join tabellatipoturno as ttt on ttt.TabellaTipoTurnoId  = gtb.tabellatipoturnoid
                    left join UfficializzazioneDati ud on ud.GareTurniBaseId = agr.GareTurniBaseId
		          left join TabellaRegioniNazioni trn on s.TabellaRegioniNazioniId = trn.TabellaRegioniNazioniId 
	              left join tabellaprovince tpr on s.TabellaProvinceId = tpr.TabellaProvinceId  
				"

        ' The WHERE clause comes after all the joins, and the ORDER BY, when requested, comes
        ' last.
        sql = sqlSelect + sqlFrom + sqlF
        If isAddSQLO Then
            sql = sql & sqlO
        End If
        Return sql

    End Function

    ''' <summary>
    ''' Reloads all participants of p_Gara. Relays use one ordered query, and other events UNION
    ''' their result rows with their DNS rows and order the combined set. The existing lists are
    ''' cleared first. Consecutive rows with the same participant, phase and heat are merged into
    ''' one Temp_Partecipante, which is stored when the key changes and once more after the loop.
    ''' UNION also drops rows that are identical in every column.
    ''' </summary>
    Protected Overrides Sub Int_Get_Refresh_Dati_Gara(p_Gara As Gara)

        Dim sql As String
        Dim isCampestreStrada As Boolean
        ' Only Corsa events are read as GaraCorsa. For those, the flag makes int_Set_TA_Corsa use
        ' the final ranking.
        If p_Gara.TipoGaraE = Gara.TipoGaraEnum.Corsa Then
            isCampestreStrada = CType(p_Gara, GaraCorsa).IsCampestreStrada
        End If

        If p_Gara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then
            sql = GetSQLRefreshDatiGara(False, p_Gara, True)
        Else
            sql = GetSQLRefreshDatiGara(False, p_Gara, False)
            sql = sql + " UNION "
            sql = sql + GetSQLRefreshDatiGara(True, p_Gara, True)
        End If


        Dim DRC As DataRowCollection = _Manifestazione.DB.Data_Select(sql)
        If DRC IsNot Nothing Then
            Dim MyStatus = _Manifestazione.getGaraStatus(p_Gara.Codice)
            ' Both loops start at 1, so index 0 of Fasi and of SingoliEventi is not touched:
            ' phases and heats are addressed one-based. Events that are Nothing are skipped.
            For nFase As Integer = 1 To p_Gara.Fasi.Length - 1
                For nEvento As Integer = 1 To p_Gara.Fasi(nFase).SingoliEventi.Length - 1
                    If p_Gara.Fasi(nFase).SingoliEventi(nEvento) IsNot Nothing Then p_Gara.Fasi(nFase).SingoliEventi(nEvento).Partecipanti.Clear()
                Next
            Next


            Dim fase_idP As Integer = 0
            Dim turno_idP As Integer = 0
            Dim partecipante_idP As Integer = 0
            Dim ta As Temp_Partecipante = Nothing
            Dim first As Boolean = True
            For Each dr As DataRow In DRC
                Dim fase_id As Integer = Db2int(dr("faseId"))
                Dim turno_id As Integer = Db2int(dr("TurnoId"))
                Dim partecipante_id As Integer = Db2int(dr("PartecipanteId"))

                ' A heat number of 0 is treated as heat 1, so the participant lands in slot 1
                ' instead of slot 0.
                If turno_id = 0 Then turno_id = 1
                ' Example: rows with participant, phase and heat (10,1,1), (10,1,1), (11,1,1). The
                ' first row opens participant 10, the second is merged into it, and the third
                ' stores 10 and opens 11.
                If partecipante_idP <> partecipante_id Or fase_idP <> fase_id Or turno_idP <> turno_id Then

                    ' Before the first row, ta is still Nothing, so nothing is stored.
                    If first = False Then
                        store_Partecipante(p_Gara, fase_idP, turno_idP, ta, _Manifestazione.Formato_Nominativo)
                    End If

                    ta = Popola_TA(p_Gara.TipoGaraE, dr, fase_id, turno_id, partecipante_id, isCampestreStrada)
                    ' The status flag is set once per participant key, for that key's phase and
                    ' heat.
                    Select Case Db2int(dr("statusTurno"))
                        Case 1
                            MyStatus.SetFlag(Gara_Status.TipoFlagEnum.Is_Ufficiale, fase_id, turno_id)
                        Case 2
                            MyStatus.SetFlag(Gara_Status.TipoFlagEnum.isUfficioso, fase_id, turno_id)
                        Case 3
                            MyStatus.SetFlag(Gara_Status.TipoFlagEnum.isModificato, fase_id, turno_id)
                        Case Else
                            MyStatus.SetFlag(Gara_Status.TipoFlagEnum.isNotSet, fase_id, turno_id)
                    End Select
                    partecipante_idP = partecipante_id
                    turno_idP = turno_id
                    fase_idP = fase_id

                Else
                    ' For Alto, every extra row of the same participant is one more attempted
                    ' height, which is added to the list and appended to the progression text. For
                    ' other types, repeated rows are ignored.
                    If p_Gara.TipoGaraE = Gara.TipoGaraEnum.Alto Then
                        ta.alto_Prestazione.Progressioni += Get_Progressione(dr, ta)
                    End If
                End If
                first = False

            Next
            ' The last participant has no later key change, so it is stored here.
            If Not ta Is Nothing Then store_Partecipante(p_Gara, fase_idP, turno_idP, ta, _Manifestazione.Formato_Nominativo)
            MyStatus = _Manifestazione.getGaraStatus(p_Gara.Codice)


        End If
    End Sub

    ''' <summary>
    ''' Builds a singola_Progressione from the trimmed height and the three attempt results of the
    ''' row, adds it to ta.lista_progressioni, and returns its progressione text. The list has to
    ''' exist already, which int_Set_TA_Alto ensures.
    ''' </summary>
    Private Function Get_Progressione(r As DataRow, ta As Temp_Partecipante) As String
        Dim singolaprog As New singola_Progressione(GetFieldString(r("ProgressioniAlto")).Trim, GetFieldString(r("Alto_Ris1")).Trim, GetFieldString(r("Alto_Ris2")).Trim, GetFieldString(r("Alto_Ris3")).Trim)
        ta.lista_progressioni.Add(singolaprog)
        Return singolaprog.progressione
    End Function

    ''' <summary>
    ''' Turns the merged Temp_Partecipante into an Atleta_Gara, or a Partecipante_gara for relays,
    ''' and adds it to Fasi(fase_id).SingoliEventi(turno_Id). Phases with an empty description are
    ''' skipped and return Nothing. A classification code of "OK" is rewritten to "0" first.
    ''' </summary>
    Private Function store_Partecipante(p_Gara As Gara, fase_id As Integer, turno_Id As Integer, ta As Temp_Partecipante, formato_nominativo As Integer) As Partecipante_gara
        Dim pg As Partecipante_gara = Nothing
        If p_Gara.Fasi(fase_id).Descrizione <> "" Then
            If ta._TipoCl = "OK" Then
                ta._TipoCl = "0"
            End If
            Select Case p_Gara.TipoGaraE
                Case Gara.TipoGaraEnum.Corsa
                    pg = New Atleta_Gara(ta._Nome, ta._Cognome, ta._PosizioneTurno, ta._PettoraleGara, ta._NumeroTessera, ta.soc_Codice,
                                ta.DataNascita, ta._TipoCl, ta._Classifica, ta._Passaggio, ta._Piazzamento, ta._Puntitot, ta._Titolo,
                                ta.Corsa_Prestazione, ta.soc_denominazione, ta.soc_Abbreviazione, ta.soc_CodRegione, ta.soc_CodProvincia, ta._Partecipante_Nominativo, ta._ClassificaF,
                                ta._record, formato_nominativo, ta.saltiLanciU3Ordine, ta.SeasonBest,
                                ta.PersonalBest, ta.reactionTime)
                ' The progression list gathered across the participant's rows is attached to the
                ' height result before construction.
                Case Gara.TipoGaraEnum.Alto
                    ta.alto_Prestazione.Lista_Progressioni = ta.lista_progressioni
                    pg = New Atleta_Gara(ta._Nome, ta._Cognome, ta._PosizioneTurno, ta._PettoraleGara, ta._NumeroTessera, ta.soc_Codice,
                                ta.DataNascita, ta._TipoCl, ta._Classifica, ta._Passaggio, ta._Piazzamento, ta._Puntitot, ta._Titolo,
                               ta.alto_Prestazione, ta.soc_denominazione, ta.soc_Abbreviazione, ta.soc_CodRegione, ta.soc_CodProvincia, ta._Partecipante_Nominativo, ta._ClassificaF,
                                ta._record, formato_nominativo, ta.saltiLanciU3Ordine, ta.SeasonBest,
                                ta.PersonalBest, "")

                Case Gara.TipoGaraEnum.lungo, Gara.TipoGaraEnum.disco, Gara.TipoGaraEnum.peso
                    pg = New Atleta_Gara(ta._Nome, ta._Cognome, ta._PosizioneTurno, ta._PettoraleGara, ta._NumeroTessera, ta.soc_Codice,
                               ta.DataNascita, ta._TipoCl, ta._Classifica, ta._Passaggio, ta._Piazzamento, ta._Puntitot, ta._Titolo,
                               ta.SaltiLanciPrestazione, ta.soc_denominazione, ta.soc_Abbreviazione, ta.soc_CodRegione, ta.soc_CodProvincia, ta._Partecipante_Nominativo, ta._ClassificaF,
                                ta._record, formato_nominativo, ta.saltiLanciU3Ordine, ta.SeasonBest,
                                ta.PersonalBest, "")
                ' Relay participants use the team name as their only name and carry no athlete
                ' fields.
                Case Gara.TipoGaraEnum.Staffetta
                    pg = New Partecipante_gara(ta._Partecipante_Nominativo, ta._PosizioneTurno, ta._PettoraleGara, ta.soc_Codice, ta._TipoCl, ta._Classifica,
                                ta._Passaggio, ta._Piazzamento, ta._Puntitot, ta._Titolo,
                               ta.Corsa_Prestazione, ta.soc_denominazione, ta.soc_Abbreviazione, ta.soc_CodRegione, ta.soc_CodProvincia, ta._ClassificaF, ta._record, ta.SeasonBest,
                              ta.PersonalBest, "")
            End Select
            ' A failure while adding, such as a heat number beyond the array or a Nothing event,
            ' is swallowed. The participant is then missing from the list but still returned.
            Try
                p_Gara.Fasi(fase_id).SingoliEventi(turno_Id).Partecipanti.Add(pg)

            Catch ex As Exception

            End Try
        End If
        Return pg
    End Function
    ''' <summary>
    ''' Picks the row reader by event type. Folder gets an empty Temp_Partecipante, and every type
    ''' not listed, including lungo, disco and peso, uses the jumps-and-throws reader, which expects
    ''' the Prestazione1 to Prestazione6 columns.
    ''' </summary>
    Private Function Popola_TA(TipoGaraE As Gara.TipoGaraEnum, r As DataRow, FaseId As Integer, TurnoId As Integer, PartecipanteId As Integer, isCampestreStrada As Boolean) As Temp_Partecipante
        Dim ta As New Temp_Partecipante
        Select Case TipoGaraE
            Case Gara.TipoGaraEnum.Staffetta
                ta = int_Set_TA_Staffetta(r, FaseId, TurnoId)
            Case Gara.TipoGaraEnum.Alto
                ta = int_Set_TA_Alto(r, FaseId, TurnoId)
            Case Gara.TipoGaraEnum.Corsa
                ta = int_Set_TA_Corsa(r, FaseId, TurnoId, isCampestreStrada)

            Case Gara.TipoGaraEnum.Folder

            Case Else
                ta = int_Set_TA_SaltiLanci(r, FaseId, TurnoId)

        End Select

        Return ta
    End Function


    ''' <summary>
    ''' Fills the fields every event type shares. faseid comes from the row's idTipoTurno through
    ''' the phase enum, not from FaseId, and _BatteriaGruppo repeats the heat number. _Titolo is "S"
    ''' only when isCampione is 1.
    ''' </summary>
    Private Function int_Set_TA(r As DataRow, FaseId As Integer, turnoid As Integer) As Temp_Partecipante
        Dim ta As Temp_Partecipante
        ta = New Temp_Partecipante With {
            .faseid = IntGetTipoFaseEnumFromIdTipoTurno(Db2int(r("idTipoTurno"))),
            .turnoid = turnoid,
            ._IdentificativoGara = GetFieldString(r("pettorale")),
            ._PosizioneTurno = GetFieldString(r("sequenza_o_corsia")),
            ._BatteriaGruppo = turnoid,
            ._Classifica = GetFieldString(r("ClassificaTurno")),
            ._Passaggio = GetFieldString(r("passaggio")),
            ._Titolo = IIf(Db2int(r("isCampione")) = 1, "S", ""),
            .PersonalBest = GetFieldString(r("PersonalBestNormalizzato")).Trim,
            .SeasonBest = GetFieldString(r("AccreditoNormalizzato")).Trim,
            ._ClassificaF = GetFieldString(r("ClassificaFinale"))}
        ' The bib doubles as the identifier within the event.
        ta._PettoraleGara = ta._IdentificativoGara


        ta._Partecipante_Nominativo = GetFieldString(r("Partecipante_Nominativo"))

        ' _TipoCl keeps the classification code as text. Any non-zero code, such as the 5 given to
        ' DNS rows, marks the participant as withdrawn or not started.
        ta._TipoCl = GetFieldString(r("ID_TIPOCL"))
        ta.is_RitiratoDNS = IIf(Db2int(r("ID_TIPOCL")) <> 0, True, False)

        ta.soc_denominazione = GetFieldString(r("soc_Denominazione"))
        ta.soc_Abbreviazione = GetFieldString(r("soc_Abbreviazione"))
        ta.soc_CodRegione = GetFieldString(r("soc_Sigla_regione"))
        ta.soc_CodProvincia = GetFieldString(r("soc_Sigla_Provincia"))
        ta.soc_Codice = GetFieldString(r("soc_Codice"))
        ta._Piazzamento = GetFieldString(r("UltimoPiazz"))
        ta._Vento = GetFieldString(r("Partecipante_Vento"))

        ta._Puntitot = ""
        ta._record = GetFieldString(r("RK_SIGLA"))
        Return ta

    End Function
    ''' <summary>
    ''' Adds athlete identity to the shared fields. The birth date is stored as the raw column
    ''' value.
    ''' </summary>
    Private Function int_Set_TA_Atleta(r As DataRow, FaseId As Integer, turnoid As Integer) As Temp_Partecipante
        Dim ta As Temp_Partecipante
        ta = int_Set_TA(r, FaseId, turnoid)

        ta._NumeroTessera = GetFieldString(r("NTessera")).Trim
        ta._Nome = GetFieldString(r("Atleta_Nome")).Trim
        ta._Cognome = GetFieldString(r("Atleta_Cognome")).Trim
        ta._DataNascita = r("Datanascita")
        Return ta
    End Function

    ''' <summary>
    ''' Relays keep only the performance text as a cPrestazioneCorsa on top of the shared fields.
    ''' </summary>
    Private Function int_Set_TA_Staffetta(r As DataRow, FaseId As Integer, turnoid As Integer) As Temp_Partecipante
        Dim ta As Temp_Partecipante

        ta = int_Set_TA(r, FaseId, turnoid)
        ta.Corsa_Prestazione = New cPrestazioneCorsa(GetFieldString(r("Prestazione")))
        Return ta
    End Function

    Private Function int_Set_TA_Alto(r As DataRow, FaseId As Integer, turnoid As Integer) As Temp_Partecipante
        Dim ta As Temp_Partecipante
        ta = int_Set_TA_Atleta(r, FaseId, turnoid)
        ta.alto_Prestazione = New cPrestazioneAlto(GetFieldString(r("prestazione")), GetFieldString(r("alto_Tentativo")), GetFieldString(r("alto_nulli")), "", ta._Classifica, ta._BatteriaGruppo)
        ' The list must exist before Get_Progressione, because that call adds the first height to
        ' it and returns the text that starts Progressioni.
        ta.lista_progressioni = New List(Of singola_Progressione)
        ta.alto_Prestazione.Progressioni = Get_Progressione(r, ta)

        Return ta
    End Function
    Private Function int_Set_TA_Corsa(r As DataRow, FaseId As Integer, turnoid As Integer, isCampestreStrada As Boolean) As Temp_Partecipante
        Dim ta As Temp_Partecipante
        ta = int_Set_TA_Atleta(r, FaseId, turnoid)
        ' For these events the displayed ranking is ClassificaFinale instead of ClassificaTurno.
        If isCampestreStrada Then
            ta._Classifica = GetFieldString(r("ClassificaFinale")).Trim
        End If

        ta.Corsa_Prestazione = New cPrestazioneCorsa(GetFieldString(r("Prestazione")))

        ta.reactionTime = GetFieldString(r("ReactionTime")).Trim
        Return ta
    End Function
    ''' <summary>
    ''' Reads the finalist order, the six attempts with their six winds, the best performance and
    ''' the overall wind into one cPrestazioneLancioLungoPeso.
    ''' </summary>
    Private Function int_Set_TA_SaltiLanci(r As DataRow, FaseId As Integer, turnoid As Integer) As Temp_Partecipante
        Dim ta As Temp_Partecipante

        ta = int_Set_TA_Atleta(r, FaseId, turnoid)
        ta._saltiLanciU3Ordine = Db2int(r("OrdineFinalisti"))
        ta.SaltiLanciPrestazione = New cPrestazioneLancioLungoPeso(GetFieldString(r("Prestazione")), GetFieldString(r("Prestazione1")), GetFieldString(r("Prestazione2")), GetFieldString(r("Prestazione3")),
            GetFieldString(r("Prestazione4")), GetFieldString(r("Prestazione5")), GetFieldString(r("Prestazione6")),
             GetFieldString(r("Vento1")), GetFieldString(r("vento2")), GetFieldString(r("vento3")), GetFieldString(r("Vento4")), GetFieldString(r("vento5")),
            GetFieldString(r("vento6")), GetFieldString(r("Partecipante_Vento")))
        Return ta
    End Function

    ''' <summary>
    ''' Lists the club ranking rules defined for the meeting, with code, title and short title as
    ''' text.
    ''' </summary>
    Protected Overrides Function Int_GetSocRegole() As List(Of SocRegole)
        Dim sql As String
        Dim dr As DataRow
        sql = "Select Codice,intestazione,intestazionebreve from SocietaRegolamentoClassifiche
            where ManifestazioneID = " & _Manifestazione.ID_Manifestazione

        Dim DRC As DataRowCollection = Data_Select(sql)
        Dim lsocreg As New List(Of SocRegole)
        Dim sreg As SocRegole

        If DRC IsNot Nothing Then
            For Each dr In DRC
                sreg = New SocRegole(GetFieldString(dr("Codice")), GetFieldString(dr("Intestazione")), GetFieldString(dr("IntestazioneBreve")))
                lsocreg.Add(sreg)
            Next
        End If
        Return lsocreg
    End Function

    ''' <summary>
    ''' Returns the club ranking for one rule code, ordered by ranking. sGareTot and sGareDone are
    ''' set from the row ranked "1", and the last such row wins if there are several. Both stay
    ''' empty when no row is ranked 1.
    ''' </summary>
    Protected Overrides Function Int_GetSocRegole_Classifica(socReg_Codice As String, ByRef sGareTot As String, ByRef sGareDone As String) As List(Of SocRegole_Classifica)
        Dim sql As String
        Dim dr As DataRow
        Dim consocreg As SocRegole_Classifica
        Dim lsocregClassicf As New List(Of SocRegole_Classifica)
        Dim s1, sdone As String

        sql = "select src.Intestazione ,s.Denominazione as socDenominazione ,srrc.ClassificaFinale as classifica,src.Codice as socregolecodice
            ,srrc.Punti ,src.IntestazioneBreve as intBreve
            ,s.Codice as soccodice ,s.DenominazioneBreve as abbreviazione, trn.Sigla as CodRegione,tp.Sigla as codProvincia
            ,src.NumGareComponenti as NumGareCom,srrc.Piazzamenti 
 
            from societaregolamentoclassifiche src 
            inner join societaiscrizioni si on si.SocietaRegolamentoClassificheId = src.SocietaRegolamentoClassificheId 
            inner join societa s on si.SocietaId = s.SocietaId 
            inner join SocietaRegolamentoRisultatiClassifiche srrc on srrc.SocietaIscrizioniId = si.SocietaIscrizioniId 
            left join TabellaRegioniNazioni  trn on s.TabellaRegioniNazioniId = trn.TabellaRegioniNazioniId 
            left join TabellaProvince tp on s.tabellaprovinceid = tp.TabellaProvinceId 
            where  src.codice= '" & SqlText(socReg_Codice) & "' 
            and src.manifestazioneID = " & _Manifestazione.ID_Manifestazione

        sql = sql & " order by classifica "

        Dim DRC As DataRowCollection = Data_Select(sql)
        sGareTot = ""
        sGareDone = ""
        If DRC IsNot Nothing Then
            For Each dr In DRC

                ' The points column is passed for two constructor arguments.
                consocreg = New SocRegole_Classifica(GetFieldString(dr("socregolecodice")), GetFieldString(dr("socDenominazione")), GetFieldString(dr("Abbreviazione")),
                                                    GetFieldString(dr("Classifica")), GetFieldString(dr("Punti")), GetFieldString(dr("Punti")), GetFieldString(dr("socCodice")))
                lsocregClassicf.Add(consocreg)
                If consocreg.Classifica.Trim = "1" Then
                    s1 = GetFieldString(dr("NumGareCom"))
                    sdone = GetFieldString(dr("Piazzamenti"))
                    Dim numb As Integer
                    ' Piazzamenti counts as blocks of five characters, rounded up. Length 12 gives
                    ' (5 - 2 + 12) / 5 = 3, and length 10 gives 10 / 5 = 2.
                    If sdone.Length Mod 5 <> 0 Then
                        numb = (5 - sdone.Length Mod 5 + sdone.Length) / 5
                    Else
                        numb = sdone.Length / 5
                    End If

                    sGareDone = numb.ToString("###0")
                    sGareTot = s1

                End If
            Next
        End If


        Return lsocregClassicf
    End Function


    ''' <summary>
    ''' Returns the codes of the events that make up the combined event CombinataId, within this
    ''' meeting.
    ''' </summary>
    Protected Overrides Function Int_Get_ListaGareCombinate(CombinataId As String) As List(Of String)
        Dim DataRow As DataRow
        Dim elencogare As New List(Of String)
        Dim sql As String

        sql = "SELECT g.codice FROM GareProveMultipleComponenti 
                              INNER JOIN  Gare g1 ON GareProveMultipleComponenti.GareProveMultipleId = g1.GareId
                              INNER JOIN  Gare g ON GareProveMultipleComponenti.GareId = g.GareId
        where G1.Codice='" & SqlText(CombinataId) & "' and g.ManifestazioneId =" & _Manifestazione.ID_Manifestazione

        Dim DRC As DataRowCollection = Data_Select(sql)

        For Each DataRow In DRC
            elencogare.Add(GetFieldString(DataRow(0)))
        Next
        Return elencogare
    End Function


    ''' <summary>
    ''' Type 7 is the code IntGet_TipoGaraE_From_TipoGara maps to Folder, so each combined event is
    ''' indexed as a Folder.
    ''' </summary>
    Protected Overrides Function Int_Get_Combinate() As List(Of IndiceGara)
        Dim sql As String
        Dim DR As DataRow
        sql = "SELECT g.codice,g.Descrizione as Intestazione,g.DescrizioneBreve as IntBreve
                              FROM gare g 
                            
                              where g.TabellaTipoGaraId = 7 and g.ManifestazioneId =" & _Manifestazione.ID_Manifestazione

        Dim DRC As DataRowCollection = Data_Select(sql)
        Dim listp As List(Of IndiceGara)
        listp = New List(Of IndiceGara)

        For Each DR In DRC
            listp.Add(New IndiceGara(GetFieldString(DR("codice")), GetFieldString(DR("intestazione")), GetFieldString(DR("IntBreve")), Gara.TipoGaraEnum.Folder))

        Next
        Return listp
    End Function

    ''' <summary>
    ''' Ranks athletes of one combined event, keeping only rows with IsRegoleRispettate = 1, ordered
    ''' by final ranking. The row ranked "1" sets sGareTot from NumGareCom and sGareDone from the
    ''' length of Piazzamenti. An exception while reading ends the list early without an error.
    ''' </summary>
    Protected Overrides Function Int_Get_Combinate_Classifica(pGaraID As String, ByRef sGareTot As String, ByRef sGareDone As String, formato_Nominativo As Integer) As List(Of Classifica_Combinate)

        Dim sql As String
        Dim ls As List(Of Classifica_Combinate)
        Dim pg As Classifica_Combinate
        Dim dr As Object
        Dim sprest As String

        sql = "SELECT a.numerotessera as NTessera,a.Nominativo ,a.nome,a.cognome,a.DataNascita as Datanas
                             ,s.Codice as socCodice,s.Denominazione as socDenominazione ,s.DenominazioneBreve as Abbreviazione
                             ,trn.Sigla as CodRegione,tpr.Sigla as CodProvincia
                              ,agrpm.ClassificaFinale ,agrpm.Prestazione as punti,g.NumeroGareComponenti as NumGareCom,agrpm.Piazzamenti
  FROM AtletiGareRisultatiProveMultiple agrpm
  inner join atletigare ag on ag.atletigareid= agrpm.AtletiGareId 
  inner join gare g on g.GareId = ag.gareid
  inner join atleta a on a.AtletaId = ag.AtletaId 
  inner join societa s on a.SocietaAppartenenzaId = s.SocietaId
  left join TabellaRegioniNazioni trn on s.TabellaRegioniNazioniId = trn.TabellaRegioniNazioniId 
  left join TabellaProvince tpr on s.TabellaProvinceId = tpr.TabellaProvinceId 
				

						  where agrpm.IsRegoleRispettate = 1 and g.codice = '" & SqlText(pGaraID) & "' 
                              and g.ManifestazioneId = " & _Manifestazione.ID_Manifestazione & "
						  order by agrpm.ClassificaFinale"

        sGareDone = ""
        sGareTot = ""


        Dim DRC As DataRowCollection = Data_Select(sql)
        ls = New List(Of Classifica_Combinate)
        Try
            If Not DRC Is Nothing Then
                For Each dr In DRC
                    pg = New Classifica_Combinate(GetFieldString(dr("Ntessera")), GetFieldString(dr("Nominativo")), GetFieldString(dr("Nome")), GetFieldString(dr("Cognome")), GetFieldString(dr("DataNas")), GetFieldString(dr("socCodice")),
                                     GetFieldString(dr("socDenominazione")), GetFieldString(dr("Abbreviazione")), GetFieldString(dr("CodRegione")), GetFieldString(dr("CodProvincia")), GetFieldString(dr("classificaFinale")), GetFieldString(dr("Punti")), formato_Nominativo)
                    If pg.Combinata_Classifica.Trim = "1" Then
                        Dim s1 As String
                        s1 = GetFieldString(dr("NumGareCom"))
                        ' After trailing spaces are trimmed, Piazzamenti counts as blocks of ten
                        ' characters, rounded up. Length 25 gives (10 - 5 + 25) / 10 = 3, and
                        ' length 20 gives 2.
                        sprest = GetFieldString(dr("Piazzamenti")).TrimEnd

                        Dim numb As Integer
                        If sprest.Length Mod 10 <> 0 Then
                            numb = (10 - sprest.Length Mod 10 + sprest.Length) / 10
                        Else
                            numb = sprest.Length / 10
                        End If

                        sGareDone = numb.ToString("###0")
                        sGareTot = s1

                    End If
                    ls.Add(pg)
                Next
            End If
        Catch ex As Exception

        End Try

        Return ls

    End Function

    ''' <summary>
    ''' Turns a record code into a WHERE fragment. Its first two characters match sigla_IT, its
    ''' third matches the category sigla, and the event's sex is added as well. A blank code gives
    ''' "", which GetRK treats as no record. A non-blank code needs at least three characters, or
    ''' Substring throws.
    ''' </summary>
    Private Function GetCondition(rk As String, pgara As Gara) As String
        Dim whereCondition As String = ""
        If rk.Trim <> "" Then
            whereCondition = " (sigla_IT = '" & SqlText(rk.Substring(0, 2)) & "'"
            whereCondition = whereCondition & " And  tcr.Sigla = '" & SqlText(rk.Substring(2, 1)) & "'"
            whereCondition = whereCondition & " and trd.sesso='" + SqlText(pgara.sesso) + "'"
            whereCondition = whereCondition & ")"
        End If
        Return whereCondition
    End Function
    ''' <summary>
    ''' Reads the record display options for the meeting. The flags come from the first row in
    ''' priority order. Up to three type codes are built by joining the record type sigla and the
    ''' category sigla.
    ''' </summary>
    Protected Overrides Function Int_GetGeneraleRK() As RK_DatiGenerali

        Dim RK_Indoor As Boolean
        Dim RK_RK_GaraVisibile As Boolean
        Dim RK_IsPB_Visibile As Boolean
        Dim RK_IsSB_Visibile As Boolean
        Dim sql As String
        Dim ret As New RK_DatiGenerali
        Dim DR As DataRow
        sql = "SELECT IsRecord as RKFlag,a.Codice,a.Descrizione ,o.IsPB as RKPBest,o.IsSB,tr.Sigla_EN,tr.Sigla_IT as tiporekord,c.Sigla as tipoKategoria,a.codice as RKAttivita
  FROM OpzioniRecord o
  inner join TabellaAttivita a on a.TabellaAttivitaId=o.TabellaAttivitaId
  inner join OpzioniRecordTipo ot on ot.OpzioniRecordId=o.OpzioniRecordId
  inner join TabellaCategorieRecord c on c.TabellaCategorieRecordId=ot.TabellaCategorieRecordId
  inner join TabellaTipoRecord tr on tr.TabellaTipoRecordId=ot.TabellaTipoRecordId"

        sql = sql & " where o.manifestazioneid =" & _Manifestazione.ID_Manifestazione
        sql = sql & " order by tr.priorita,c.priorita"
        ' tipor starts with one slot, and ReDim Preserve grows it one element per row while
        ' keeping earlier codes.
        Dim tipor(0) As String

        Dim DRC As DataRowCollection = Data_Select(sql)
        Dim cont As Integer = 0
        If DRC IsNot Nothing Then
            For Each DR In DRC
                If cont = 0 Then
                    RK_Indoor = IIf(GetFieldString(DR("RKAttivita")) = "I", True, False)
                    RK_RK_GaraVisibile = db2Bool(DR("RKFlag"))
                    RK_IsPB_Visibile = db2Bool(DR("RKPBest"))
                    RK_IsSB_Visibile = db2Bool(DR("isSB"))

                End If

                ReDim Preserve tipor(cont)
                tipor(cont) = GetFieldString(DR("tiporekord")) + GetFieldString(DR("tipoKategoria"))
                cont = cont + 1
                ' Stops after three codes, matching the three record slots that Int_getRecord
                ' fills.
                If cont >= 3 Then Exit For

            Next
            ' No rows gives a default RK_DatiGenerali. A Nothing result set is instead reported to
            ' the user as an unreachable database.
            If cont = 0 Then
                ret = New RK_DatiGenerali
            Else
                ret = New RK_DatiGenerali(RK_Indoor, RK_RK_GaraVisibile, RK_IsPB_Visibile, tipor, RK_IsSB_Visibile, True)
            End If
        Else
            MsgBox("database non raggiungibile Verificare/Modificare il percorso e chiudere l'applicazione")
            ret = New RK_DatiGenerali
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Looks up up to three official records for the event's federal code and the meeting's indoor
    ''' or outdoor setting, one for each configured record type. The result is stored on pgara._RK
    ''' and also returned.
    ''' </summary>
    Protected Overrides Function Int_getRecord(pgara As Gara) As OfficialRecords
        Dim ret As New OfficialRecords

        Dim sql As String = "select sigla_IT as Tipo,tfg.codice as tfg_Codice,tcr.sigla as tcr_SiglaCategoria,prestazione
,vento,trn.Descrizione as trn_Descrizione,atleta,data,Luogo ,ttr.Priorita as peso
,sesso,ta.codice as isIndoor
from TabellaRecordDati trd
inner join  TabellaTipoRecord ttr on ttr.TabellaTipoRecordId=trd.TabellaTipoRecordId
inner join	 TabellaAttivita ta on ta.TabellaAttivitaId=trd.TabellaAttivitaId
inner join TabellaFederaleGare tfg on tfg.TabellaFederaleGareId=trd.TabellaFederaleGareId
inner join TabellaCategorieRecord tcr on tcr.TabellaCategorieRecordId=trd.TabellaCategorieRecordId
left join TabellaRegioniNazioni trn on trn.TabellaRegioniNazioniId=trd.TabellaRegioniNazioniId
left join TabellaRegioniNazioni trnReg  on trnReg .TabellaRegioniNazioniId=trd.TabellaRegioniNazioniRegId"
        ' RK_IsIndoor picks activity code "I", and otherwise "O".
        sql = sql & " Where tfg.codice = '" & SqlText(pgara.CodiceFed) & "' and ta.codice='" + CStr(IIf(_Manifestazione.RK_IsIndoor, "I", "O")) + "'"
        ret.Records(0) = GetRK(sql, GetCondition(_Manifestazione._RK_TipoRecord1, pgara))
        ret.Records(1) = GetRK(sql, GetCondition(_Manifestazione._RK_TipoRecord2, pgara))
        ret.Records(2) = GetRK(sql, GetCondition(_Manifestazione._RK_TipoRecord3, pgara))
        pgara._RK = ret
        Return ret
    End Function

    ''' <summary>
    ''' Appends the condition to the shared query with AND and reads one row into an OfficialRecord.
    ''' A blank condition or no matching row gives an empty OfficialRecord, and a blank condition
    ''' skips the query altogether.
    ''' </summary>
    Private Function GetRK(sql As String, wherecondition As String) As OfficialRecord
        Dim ret As OfficialRecord
        If wherecondition.Trim <> "" Then

            sql = sql & "  and (" & wherecondition & ")"
            Dim DR As DataRow = Data_Select1(sql)

            If Not DR Is Nothing Then
                Dim tipo As String = GetFieldString(DR("Tipo"))
                Dim prestazione As String = GetFieldString(DR("Prestazione"))
                Dim vento As String = GetFieldString(DR("Vento"))
                Dim trn_Descrizione As String = GetFieldString(DR("trn_Descrizione"))
                Dim atleta As String = GetFieldString(DR("Atleta"))
                Dim data As String = GetFieldString(DR("Data"))
                Dim luogo As String = GetFieldString(DR("Luogo"))
                Dim peso As String = GetFieldString(DR("Peso"))


                Dim tfg_codice As String = GetFieldString(DR("tfg_Codice"))
                Dim tcr_SiglaCategoria As String = GetFieldString(DR("tcr_SiglaCategoria"))
                Dim isIndoor As String = GetFieldString(DR("isIndoor"))
                ret = New OfficialRecord(tipo, prestazione, vento, trn_Descrizione, atleta, data, luogo, peso, tfg_codice, tcr_SiglaCategoria, isIndoor, "")
            Else
                ret = New OfficialRecord
            End If
        Else
            ret = New OfficialRecord
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Doubles each single quote so a value can sit between quotes in the SQL text, turning a'b
    ''' into a''b. Nothing gives an empty string.
    ''' </summary>
    Private Shared Function SqlText(value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

End Class

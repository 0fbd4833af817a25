' Reads an athletics meet stored in a Microsoft Access file through OLE DB and turns its rows into
' the program's domain objects: record settings and official records, events with their phases and
' heats, team and combined standings, the medal table, high-jump progressions and per-event
' participants. The constructor picks a Jet or ACE connection string by file extension and hands
' it to the DBInterface base, whose Data_Select and Data_Select1 helpers run the queries.
' Int_get_Gare keeps the events that have their own GARA<code> table and parses their fixed-width
' schedule strings through Get_Parametri_Gara. Int_Get_Refresh_Dati_Gara later fills one event's
' heats from that table. Many methods read _Manifestazione, so it must be set before they are
' called.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class AccessDb
    Inherits DBInterface

    ''' <summary>
    ''' The path is upper-cased so the extension test ignores case, and the returned string carries
    ''' the upper-cased path. For example, "c:\meet\x.mdb" gets the Jet 4.0 provider, while
    ''' "x.accdb" and any other extension get the ACE 12.0 provider.
    ''' </summary>
    Public Shared Function BuildConnectionString(ByVal Filepath As String) As String
        Filepath = Filepath.ToUpper
        If Filepath.EndsWith(".MDB") Then
            Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Filepath
        Else
            Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Filepath & ";Persist Security Info=False;"
        End If
    End Function

    ''' <summary>
    ''' The connection string is built inside the MyBase.New call because the base constructor must
    ''' be the first statement of this constructor.
    ''' </summary>
    Public Sub New(ByVal FilePath As String)
        MyBase.New(BuildConnectionString(FilePath), 1)
    End Sub

    ''' <summary>
    ''' Returns an empty string for Nothing and doubles each apostrophe, so O'Neil becomes O''Neil
    ''' and stays inside a single-quoted Access SQL literal.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Reads the first row of generale. It turns the single-letter flags into booleans: RKAttivita
    ''' "I", RKFlag "S" and RKPBest "S" give True. RKVideo is split on the £ separator into the
    ''' string array passed to RK_DatiGenerali.
    ''' </summary>
    Protected Overrides Function Int_GetGeneraleRK() As RK_DatiGenerali
        Dim _row As DataRow
        Dim a() As String
        Dim rkvideo As String
        _row = Data_Select1("Select RKFlag,RKAttivita,RKVideo,RKPBest from generale")
        If Not _row Is Nothing Then
            rkvideo = GetFieldString(_row("RKVideo"))
            ' Drops one trailing separator so Split does not add an empty last element: "A£B£"
            ' becomes "A£B" and then {"A","B"}.
            If rkvideo.EndsWith("£") And rkvideo.Length > 0 Then
                rkvideo = rkvideo.Substring(0, rkvideo.Length - 1)
            End If
            a = rkvideo.Split(CStr("£"))
            Return New RK_DatiGenerali(IIf(GetFieldString(_row("RKAttivita")) = "I", True, False), IIf(GetFieldString(_row("RKFlag")) = "S", True, False), IIf(GetFieldString(_row("RKPBest")) = "S", True, False), a, False, False)

        Else
            ' If there is no row, the user is told the database can't be reached, and a default
            ' RK_DatiGenerali is returned, so callers still get an object.
            MsgBox("database non raggiungibile Verificare/Modificare il percorso e chiudere l'applicazione")
            Return New RK_DatiGenerali

        End If
    End Function

    ''' <summary>
    ''' The base query selects records for the meet's indoor ("I") or outdoor ("O") activity and for
    ''' the event's federation code. Each of the three configured record types adds its own
    ''' condition through GetRK. The result is stored on the event as _RK and also returned.
    ''' </summary>
    Protected Overrides Function Int_getRecord(pgara As Gara) As OfficialRecords
        Dim myrecords As New OfficialRecords
        Dim sql1 As String

        sql1 = " select Tipo,Gara,Categoria,Prestazione,Vento,NazioneAtl,Atleta,data,luogo,peso,attivita from record Where Attivita = '" & IIf(Me._Manifestazione.RK_IsIndoor, "I", "O") & "' and gara='" & SqlText(pgara.CodiceFed) & "'"
        myrecords.Records(0) = GetRK(sql1, GetCondition(Me._Manifestazione._RK_TipoRecord1, pgara))
        myrecords.Records(1) = GetRK(sql1, GetCondition(Me._Manifestazione._RK_TipoRecord2, pgara))
        myrecords.Records(2) = GetRK(sql1, GetCondition(Me._Manifestazione._RK_TipoRecord3, pgara))
        pgara._RK = myrecords
        Return myrecords

    End Function
    ''' <summary>
    ''' An empty condition returns an empty OfficialRecord without querying. Otherwise the condition
    ''' is appended in parentheses and only the first matching row, from Data_Select1, becomes the
    ''' record.
    ''' </summary>
    Private Function GetRK(sql As String, wherecondition As String) As OfficialRecord
        Dim _row As DataRow

        If wherecondition.Trim <> "" Then
            sql &= "  and (" & wherecondition & ")"
            _row = Data_Select1(sql)
            If Not _row Is Nothing Then
                Dim _tipo As String = GetFieldString(_row("Tipo"))
                Dim _prestazione As String = GetFieldString(_row("Prestazione"))
                Dim _vento As String = GetFieldString(_row("Vento"))
                Dim _nazioneatleta As String = GetFieldString(_row("NazioneAtl"))
                Dim atleta As String = GetFieldString(_row("Atleta"))
                Dim data As String = GetFieldString(_row("Data"))
                Dim luogo As String = GetFieldString(_row("Luogo"))
                Dim peso As String = GetFieldString(_row("Peso"))
                Dim gara As String = GetFieldString(_row("gara"))
                Dim categoria As String = GetFieldString(_row("categoria"))
                Dim attivita As String = GetFieldString(_row("attivita"))

                Return New OfficialRecord(_tipo, _prestazione, _vento, _nazioneatleta, atleta, data, luogo, peso, gara, categoria, attivita, "")
            Else
                Return New OfficialRecord
            End If
        Else
            Return New OfficialRecord
        End If
    End Function
    ''' <summary>
    ''' Takes only the first £-separated entry of the event's categories. With IsMM it returns that
    ''' whole entry; otherwise it returns its second character, the sex letter. For example, "SM£SF"
    ''' gives "SM" or "M". A first entry shorter than two characters gives "".
    ''' </summary>
    Public Function RK_GetCategoriaorSessoFromCategorie(IsMM As Boolean, categorie As String) As String
        Dim _ris As String = ""
        Dim a() As String = categorie.Split("£")

        If a.Length > 0 Then
            If a(0).Length > 1 Then
                If IsMM Then
                    _ris = a(0)
                Else
                    _ris = a(0).Substring(1, 1)   'M o F

                End If
            End If
        End If
        Return _ris

    End Function

    ''' <summary>
    ''' Record type codes are positional: the first two characters are the Tipo value. If characters
    ''' 3–4 are "MM", the category is the event's whole first category. Otherwise the category is
    ''' character 3 plus the event's sex letter. For example, a code whose first four characters are
    ''' "NAMM", on an event with "SF£...", gives " (Tipo = 'NA' and categoria = 'SF')". A non-blank
    ''' code shorter than four characters makes Substring throw.
    ''' </summary>
    Private Function GetCondition(rk As String, pgara As Gara) As String
        Dim _ris As String = ""
        If rk.Trim <> "" Then
            _ris = " (Tipo = '" & SqlText(rk.Substring(0, 2)) & "'"
            If rk.Substring(2, 2) = "MM" Then
                _ris &= " and categoria = '" & SqlText(RK_GetCategoriaorSessoFromCategorie(True, pgara.Categorie)) & "')"
            Else
                _ris &= " and categoria = '" & SqlText(rk.Substring(2, 1)) & SqlText(RK_GetCategoriaorSessoFromCategorie(False, pgara.Categorie)) & "')"
            End If
        End If
        Return _ris
    End Function

    ''' <summary>
    ''' Reads start time, end time, wind and CorsePass for one event, phase and heat. It returns
    ''' Nothing when no row matches, so callers must test the result before use.
    ''' </summary>
    Protected Overrides Function Int_getTurnoExtraData(garaid As String, faseidS As String, Turnoid As String) As TurnoDatiGenerali

        Dim a As String
        Dim _row As DataRow
        Dim orainizio As String, ora As String, vento As String, corsepass As String
        a = "Select OraInizio,OraFine,Vento,CorsePass from GareDatiGen Where Codgara = '" & SqlText(garaid) & "' and Turno = '" & SqlText(faseidS) & "' and BatGrup = ' " & SqlText(Turnoid) & "'"
        _row = Data_Select1(a)

        If Not _row Is Nothing Then
            orainizio = GetFieldString(_row("Orainizio"))
            ora = GetFieldString(_row("Orafine"))
            vento = GetFieldString(_row("Vento"))
            corsepass = GetFieldString(_row("CorsePass"))
            Return New TurnoDatiGenerali(orainizio, ora, vento, corsepass)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Lists the names of base tables that start with GARA, upper-cased and each followed by a
    ''' comma, for example "GARA1,GARA12,". Int_get_Gare uses the list to tell which events have a
    ''' results table.
    ''' </summary>
    Private Function GetTablesCollectionString() As String
        Dim _tables As New List(Of DataTable)
        Dim oleConnection As OleDbConnection
        Dim schemaTable As DataTable
        Dim sTablename As String

        Dim _ris As String = ""


        Try

            oleConnection = GetConnection
            oleConnection.Open()
            ' The four Nothing restrictions ask the OLE DB Tables schema rowset for every table.
            ' In that rowset, column 2 is TABLE_NAME and column 3 is TABLE_TYPE.
            schemaTable = oleConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, Nothing})
            For i As Integer = 0 To schemaTable.Rows.Count - 1
                ' TABLE_TYPE "TABLE" keeps user tables and leaves out views and system tables.
                If CStr(schemaTable.Rows(i)(3)) = "TABLE" Then
                    sTablename = CStr(schemaTable.Rows(i)(2))
                    sTablename = sTablename.ToUpper
                    If sTablename.StartsWith("GARA") Then
                        _ris &= sTablename & ","
                    End If
                End If
            Next

            oleConnection.Close()
        Catch ex As Exception
            ' Errors are shown to the user, and whatever names were gathered before the error are
            ' still returned.
            MsgBox(ex.ToString)
        End Try

        Return _ris.ToUpper
    End Function
    ''' <summary>
    ''' Loads every row of Gare, keeps those whose GARA&lt;Codice&gt; table exists, and builds a
    ''' Gara for each one. Building uses Get_Parametri_Gara for the schedule and then Fasi_Populate
    ''' on the same parameters.
    ''' </summary>
    Protected Overrides Function Int_get_Gare(ByVal def_Language As Integer) As List(Of Gara)
        Dim _garerows As DataRowCollection
        Dim _garerow As DataRow

        Dim _gara As Gara

        Dim _ris As New List(Of Gara)

        Dim tutteLeTabelle As String = GetTablesCollectionString()
        Dim tabellaGara As String

        Dim a As String = "Select Codice,Intestazione,IntBreve,TipoGara,TipoSt,Concorsi,CorseSerie,turno1,turno2,turno3,turno4,turno5,codicefed,corsepass,vento,categorie,CampestreStrada from Gare"

        Try
            _garerows = Data_Select(a)
            If Not _garerows Is Nothing Then
                For Each dRow As DataRow In _garerows

                    tabellaGara = "GARA" & GetFieldString(dRow("Codice"))

                    ' Adding a leading comma and searching for ",GARA1," gives an exact name
                    ' match. In ",GARA12,GARA1," the search finds GARA1 but does not mistake
                    ' GARA12 for it, because the trailing comma must follow the name.
                    If ("," & tutteLeTabelle).IndexOf("," & tabellaGara & ",") >= 0 Then

                        Dim v_id As String = GetFieldString(dRow("Codice"))
                        Dim v_Intestazione As String = GetFieldString(dRow("Intestazione"))
                        Dim v_lIntBreve As String = GetFieldString(dRow("intbreve"))
                        Dim _tipogara As String = GetFieldString(dRow("TipoGara"))
                        Dim _TipoSt As String = GetFieldString(dRow("TipoST"))
                        Dim _conc As String = GetFieldString(dRow("Concorsi"))
                        Dim _Sede As String = GetFieldString(dRow("CorseSerie"))
                        Dim _Turno1 As String = GetFieldString(dRow("Turno1"))
                        Dim _Turno2 As String = GetFieldString(dRow("Turno2"))
                        Dim _Turno3 As String = GetFieldString(dRow("Turno3"))
                        Dim _Turno4 As String = GetFieldString(dRow("Turno4"))
                        Dim _Turno5 As String = GetFieldString(dRow("Turno5"))
                        Dim codicfed As String = GetFieldString(dRow("CodiceFed"))
                        Dim corsepass As String = GetFieldString(dRow("CorsePass"))
                        Dim _vento As String = GetFieldString(dRow("Vento"))
                        Dim _categorie As String = GetFieldString(dRow("Categorie"))
                        Dim _campestreStrada As String = GetFieldString(dRow("CampestreStrada"))

                        ' A blank wind flag is treated as "N".
                        If _vento = "" Then _vento = "N"

                        ' A leading separator is removed so that the first category is element 0
                        ' of the split, which is the element RK_GetCategoriaorSessoFromCategorie
                        ' reads.
                        If _categorie.StartsWith("£") Then _categorie = _categorie.Substring(1)

                        Dim isCampestreStrada As Boolean = IIf(_campestreStrada = "S", True, False)
                        Dim isSerie As Boolean = IIf(_TipoSt = "S", True, False)
                        ' TipoGara "1" or "6" marks the event as a track event; this flag reaches
                        ' Get_Parametri_Gara as Is_Corsa.
                        Dim isTurno As Boolean = IIf((_tipogara = "1" Or _tipogara = "6"), True, False)


                        ' The five round schedule strings, trimmed. A blank string means the event
                        ' does not run that round.
                        Dim TabellaTurni(4) As String
                        TabellaTurni(0) = _Turno1.Trim
                        TabellaTurni(1) = _Turno2.Trim
                        TabellaTurni(2) = _Turno3.Trim
                        TabellaTurni(3) = _Turno4.Trim
                        TabellaTurni(4) = _Turno5.Trim
                        Dim s1 As Parametri_Gara = Get_Parametri_Gara(v_id, isSerie, isTurno, TabellaTurni, _conc, _Sede, def_Language, DBInterface.Get_TipoGaraE_From_TipoGara(_tipogara), _Manifestazione.Formato_Nominativo)
                        _gara = Gara.CreateNewGara(_Manifestazione, v_id, v_Intestazione, v_lIntBreve, codicfed, corsepass, _vento, _categorie, isCampestreStrada, 0, s1)
                        _gara.Fasi_Populate(s1)
                        _ris.Add(_gara)

                    End If

                Next

            End If

        Catch ex As Exception
            ' An exception stops the loop. Events added before it remain in the returned list.
            MsgBox(ex.ToString)
        End Try
        Return _ris
    End Function

    ''' <summary>
    ''' Builds the phase and heat plan from fixed-width schedule strings. Characters 0–9 are the
    ''' date and 10–14 the time. A two-digit heat count follows at 15–16 (serie and field
    ''' qualification) or at 16–17 (track rounds), and an "S" lane flag can follow at 17 or 18.
    ''' Non-serie track events get one phase per used round. Field events get a qualification phase
    ''' and a single-event final.
    ''' </summary>
    Private Function Get_Parametri_Gara(ByVal p_codiceGara As String, ByVal is_Serie As Boolean, ByVal Is_Corsa As Boolean, ByVal paTurni As String(), ByVal pConc As String, ByVal pCSerie As String, ByVal defLanguage As Integer, ByVal TipoGaraE As Gara.TipoGaraEnum, ByVal Formato_Nominativo As Integer) As Parametri_Gara

        Dim dic As Dizionario = New Dizionario(defLanguage)
        ' Array positions match the five round slots, so round i is described by DclassFasi(i -
        ' 1): heats, sixteenths, quarters, semifinal, final.
        Dim DclassFasi() As String = {dic.Batteria, dic.Sedicesimi, dic.Quarti, dic.Semifinale, dic.Finale}

        ' A serie event has one phase. The event, the phase and every heat share the same
        ' scheduled and actual time.
        If is_Serie Then
            Dim ris1 As New Parametri_Gara(p_codiceGara, 1, defLanguage, TipoGaraE, is_Serie, Is_Corsa, Formato_Nominativo)
            ris1.ParametriGara.Descrizione = dic.Serie


            Dim a As String
            Dim _idxfasi As Integer
            ' Track events read the CorseSerie string and other events read Concorsi.
            a = IIf(Is_Corsa, pCSerie, pConc)
            ris1.ParametriGara.DataeOraPianificata = New DataeOra(a.Substring(0, 10), a.Substring(10, 5))
            ris1.ParametriGara.DataeOraEffettiva = ris1.ParametriGara.DataeOraPianificata

            _idxfasi = 0

            ris1.ParametriFasi(_idxfasi).Descrizione = dic.Serie
            ris1.ParametriFasi(_idxfasi).DataeOraPianificata = ris1.ParametriGara.DataeOraPianificata
            ris1.ParametriFasi(_idxfasi).DataeOraEffettiva = ris1.ParametriGara.DataeOraEffettiva


            ' The lane flag at index 17 is read only when the string reaches that length and the
            ' event is a track event.
            If a.Length >= 18 Then
                If Is_Corsa And a.Substring(17, 1) = "S" Then
                    ris1.ParametriFasi(_idxfasi).isCorsiaRequired = True
                End If

            End If

            ' Integer.Parse throws if characters 15–16 are not digits. "03" gives three heats.
            Dim _numeventi As Integer = Integer.Parse(a.Substring(15, 2))

            ris1.ParametriFasi(_idxfasi).InitEventi(_numeventi, SingoloEvento.TipoFaseEnum.Serie)

            For j As Integer = 0 To _numeventi - 1
                ris1.ParametriFasi(_idxfasi).ParametriEventi(j).DataeOraPianificata = ris1.ParametriFasi(_idxfasi).DataeOraPianificata
                ris1.ParametriFasi(_idxfasi).ParametriEventi(j).DataeOraEffettiva = ris1.ParametriFasi(_idxfasi).DataeOraEffettiva
                ' Addition binds tighter than &, so j + 1 is computed first. Heat 0 is described
                ' as the serie text followed by 1, heat 1 by 2, and so on.
                ris1.ParametriFasi(_idxfasi).ParametriEventi(j).Descrizione = ris1.ParametriFasi(_idxfasi).Descrizione & j + 1
            Next

            Return ris1
        Else

            ' Up to five phases, one for each non-blank round slot. _idxfasi packs them without
            ' gaps: if only rounds 1 and 5 are filled, phase 0 is the heats, phase 1 is the final,
            ' and NumeroFasi is 2.
            If Is_Corsa Then   'corsa
                Dim j As Integer
                Dim ris1 As New Parametri_Gara(p_codiceGara, 5, defLanguage, TipoGaraE, is_Serie, Is_Corsa, Formato_Nominativo)
                ris1.ParametriGara.Descrizione = dic.Turno

                Dim t As String
                'se turno fa parte della manifestazione, allora può essere in più fasi 
                Dim _idxfasi As Integer
                _idxfasi = 0

                For i As Integer = 1 To 5

                    t = paTurni(i - 1) 'turni è a base zero

                    If t.Trim <> "" Then

                        ris1.ParametriFasi(_idxfasi).DataeOraPianificata = New DataeOra(t.Substring(0, 10), t.Substring(10, 5))
                        ris1.ParametriFasi(_idxfasi).DataeOraEffettiva = ris1.ParametriFasi(_idxfasi).DataeOraPianificata

                        ' The event's own time comes only from round 1, so it stays unset when
                        ' round 1 is blank.
                        If i = 1 Then
                            ris1.ParametriGara.DataeOraPianificata = ris1.ParametriFasi(_idxfasi).DataeOraPianificata
                            ris1.ParametriGara.DataeOraEffettiva = ris1.ParametriFasi(_idxfasi).DataeOraEffettiva
                        End If

                        ris1.ParametriFasi(_idxfasi).Descrizione = DclassFasi(i - 1)

                        ' The length test guards index 18, where the lane flag sits in round
                        ' strings.
                        If t.Length > 18 Then
                            If Is_Corsa And t.Substring(18, 1) = "S" Then
                                ris1.ParametriFasi(_idxfasi).isCorsiaRequired = True
                            End If
                        End If

                        ' Round strings hold the heat count at characters 16–17, one position
                        ' later than serie strings.
                        Dim _numeventi As Integer = Integer.Parse(t.Substring(16, 2))

                        ' The slot index i - 1 is passed here, where the other branches pass a
                        ' TipoFaseEnum value.
                        ris1.ParametriFasi(_idxfasi).InitEventi(_numeventi, i - 1)

                        j = 0
                        For k As Integer = 1 To _numeventi
                            ris1.ParametriFasi(_idxfasi).ParametriEventi(j).Descrizione = DclassFasi(i - 1) & k
                            ris1.ParametriFasi(_idxfasi).ParametriEventi(j).DataeOraPianificata = New DataeOra(t.Substring(0, 10), t.Substring(10, 5))
                            ris1.ParametriFasi(_idxfasi).ParametriEventi(j).DataeOraEffettiva = ris1.ParametriFasi(_idxfasi).ParametriEventi(j).DataeOraPianificata
                            j += 1
                        Next
                        _idxfasi += 1
                    End If
                Next

                ris1.NumeroFasi = _idxfasi

                Return ris1
            Else
                Dim _numeventiPerQuali As Integer

                Dim ris1 As New Parametri_Gara(p_codiceGara, 2, defLanguage, TipoGaraE, is_Serie, Is_Corsa, Formato_Nominativo)  '2 fasi:gruppo e finale
                ris1.ParametriGara.Descrizione = ""

                Dim a As String


                a = pConc
                ris1.ParametriGara.DataeOraPianificata = New DataeOra(a.Substring(0, 10), a.Substring(10, 5))
                ris1.ParametriGara.DataeOraEffettiva = ris1.ParametriGara.DataeOraPianificata

                ris1.ParametriFasi(0).Descrizione = dic.Qualificazioni
                ris1.ParametriFasi(0).DataeOraPianificata = ris1.ParametriGara.DataeOraPianificata
                ris1.ParametriFasi(0).DataeOraEffettiva = ris1.ParametriGara.DataeOraEffettiva

                ' Characters 15–16 of the Concorsi string give the number of qualification groups,
                ' and each group shares the qualification time.
                _numeventiPerQuali = Integer.Parse(a.Substring(15, 2))
                ris1.ParametriFasi(0).InitEventi(_numeventiPerQuali, SingoloEvento.TipoFaseEnum.Qualificazioni)

                Dim j As Integer
                j = 0
                For k As Integer = 1 To _numeventiPerQuali
                    ris1.ParametriFasi(0).ParametriEventi(j).Descrizione = dic.Qualificazioni & k
                    ris1.ParametriFasi(0).ParametriEventi(j).DataeOraPianificata = ris1.ParametriFasi(0).DataeOraPianificata
                    ris1.ParametriFasi(0).ParametriEventi(j).DataeOraEffettiva = ris1.ParametriFasi(0).DataeOraEffettiva
                    j += 1
                Next

                ris1.ParametriFasi(1).Descrizione = dic.Finale
                ris1.ParametriFasi(1).InitEventi(1, SingoloEvento.TipoFaseEnum.Finale)
                ris1.ParametriFasi(1).ParametriEventi(0).Descrizione = dic.Finale

                ' For discus, shot put, long jump and high jump, the final's time comes from
                ' characters 33–42 and 43–47 of the Concorsi string, so that string must be at
                ' least 48 characters long. Other field events reuse the qualification time for
                ' the final.
                If TipoGaraE = Gara.TipoGaraEnum.disco Or TipoGaraE = Gara.TipoGaraEnum.peso Or TipoGaraE = Gara.TipoGaraEnum.lungo Or TipoGaraE = Gara.TipoGaraEnum.Alto Then
                    ris1.ParametriFasi(1).DataeOraEffettiva = New DataeOra(a.Substring(33, 10), a.Substring(43, 5)) 'orainizio pf
                    ris1.ParametriFasi(1).DataeOraPianificata = ris1.ParametriFasi(1).DataeOraEffettiva
                Else
                    ris1.ParametriFasi(1).DataeOraPianificata = New DataeOra(a.Substring(0, 10), a.Substring(10, 5))
                    ris1.ParametriFasi(1).DataeOraEffettiva = ris1.ParametriFasi(1).DataeOraPianificata
                End If

                ris1.ParametriFasi(1).ParametriEventi(0).Descrizione = dic.Finale
                ris1.ParametriFasi(1).ParametriEventi(0).DataeOraPianificata = ris1.ParametriFasi(1).DataeOraPianificata
                ris1.ParametriFasi(1).ParametriEventi(0).DataeOraEffettiva = ris1.ParametriFasi(1).DataeOraEffettiva

                Return ris1
            End If

        End If

    End Function

    ''' <summary>
    ''' The FGDNS feature is treated as enabled exactly when the FGDns table exists.
    ''' </summary>
    Protected Overrides Function Int_isFGDNSEnabled() As Boolean
        Return ExistsTable("FGDns")
    End Function

    ''' <summary>
    ''' Looks up the current and next bib for the event, phase type and heat in PedanaTV. isFound is
    ''' set only when a row exists; otherwise the default object is returned.
    ''' </summary>
    Protected Overrides Function Int_GetPettoralePedana(garaidx As IndiceEvento) As cPettoraliPedana
        Dim _ris As New cPettoraliPedana
        Dim gareId As String = garaidx.GaraID
        Dim Fase As String = Me._Manifestazione.getgara(garaidx.GaraID).Fasi(garaidx.nFaseID).TipoFase
        Dim Turno As String = garaidx.EventoID
        Dim _row As DataRow
        _row = Data_Select1("Select PettCurr,Pettnext from PedanaTV where codgara='" & SqlText(gareId) & "' and Fase= '" & SqlText(Fase) & "' and Turno= '" & SqlText(Turno) & "'")
        If Not _row Is Nothing Then
            _ris.CurrPettorale = Db2str(_row(0))
            _ris.NextPettorale = Db2str(_row(1))
            _ris.isFound = True
        End If
        Return _ris
    End Function

    ''' <summary>
    ''' Returns one SocRegole per row of SocRegole, or an empty list when the query gives no rows.
    ''' </summary>
    Protected Overrides Function Int_GetSocRegole() As List(Of SocRegole)
        Dim _rows As DataRowCollection
        Dim _row As DataRow
        Dim _listaReg As List(Of SocRegole)
        Dim _socreg As SocRegole
        Dim _sql As String = "Select Codice,intestazione,intBreve from SocRegole"
        _rows = Data_Select(_sql)
        _listaReg = New List(Of SocRegole)
        If Not _rows Is Nothing Then
            For Each _row In _rows
                _socreg = New SocRegole(GetFieldString(_row("Codice")), GetFieldString(_row("Intestazione")), GetFieldString(_row("IntBreve")))
                _listaReg.Add(_socreg)
            Next
        End If
        Return _listaReg
    End Function
    ''' <summary>
    ''' Builds a team standing from rows that meet the rules, ordered by Classifica. The ByRef
    ''' outputs are reset to "" and then filled from the row ranked "1". If no row is ranked 1 they
    ''' stay empty; with several such rows the last one read wins.
    ''' </summary>
    Protected Overrides Function Int_GetSocRegole_Classifica(socReg_Codice As String, ByRef sGareTot As String, ByRef sGareDone As String) As List(Of SocRegole_Classifica)
        Dim _rows As DataRowCollection
        Dim _row As DataRow
        Dim _listaReg As List(Of SocRegole_Classifica)
        Dim _socRegClas As SocRegole_Classifica

        Dim _gareTot As String, _gareDone As String
        Dim _gDone As Integer

        ' Codice exists in both SocRegole and Società, so the loop reads those two columns by
        ' their table-qualified names.
        Dim _sql As String = "SELECT SocRegole.Intestazione, Società.Denominazione, SocPunti.Classifica, SocRegole.Codice, SocPunti.Punti, SocRegole.IntBreve, Società.Codice, Società.Abbreviazione, Società.CodRegione, Società.CodProvincia,SocRegole.NumGareCom,socpunti.piazzamenti" _
       & " FROM (SocRegole INNER JOIN SocPunti ON SocRegole.Codice = SocPunti.CodClas) INNER JOIN Società ON SocPunti.CodSoc = Società.Codice" _
       & " WHERE SocRegole.Codice='" & SqlText(socReg_Codice) & "' " _
       & " AND Socpunti.rispettoregole = 'S' " _
       & " ORDER BY SocPunti.Classifica"


        _rows = Data_Select(_sql)
        _listaReg = New List(Of SocRegole_Classifica)
        sGareTot = ""
        sGareDone = ""
        If Not _rows Is Nothing Then
            For Each _row In _rows
                _socRegClas = New SocRegole_Classifica(
                    GetFieldString(_row("SocRegole.Codice")),
                    GetFieldString(_row("Denominazione")),
                    GetFieldString(_row("Abbreviazione")),
                    GetFieldString(_row("Classifica")),
                    GetFieldString(_row("Punti")),
                    GetFieldString(_row("Punti")),
                    GetFieldString(_row("Società.Codice")))

                _listaReg.Add(_socRegClas)
                'reperisco le gare totali
                'reperisco le gare svolte

                If _socRegClas.Classifica.Trim = "1" Then
                    _gareTot = GetFieldString(_row("NumGareCom"))
                    _gareDone = GetFieldString(_row("Piazzamenti"))
                    If _gareDone.Length Mod 5 <> 0 Then
                        _gDone = (5 - (_gareDone.Length Mod 5) + _gareDone.Length) / 5
                    Else
                        _gDone = _gareDone.Length / 5
                    End If
                    sGareDone = _gDone.ToString("###0")
                    sGareTot = _gareTot
                End If

            Next
        End If

        Return _listaReg

    End Function
    ''' <summary>
    ''' Returns the event codes linked to one combined ranking, joining Combinate through
    ''' CombinateGare to Gare.
    ''' </summary>
    Protected Overrides Function Int_Get_ListaGareCombinate(ByVal CombinataId As String) As List(Of String)
        Dim _sSQL As String

        _sSQL = "SELECT  Gare.Codice  FROM (Combinate INNER JOIN CombinateGare ON Combinate.Codice = CombinateGare.Codice) INNER JOIN Gare ON CombinateGare.CodGara = Gare.Codice where Combinate.Codice = '" & SqlText(CombinataId) & "'"
        Dim _ris As New List(Of String)
        Dim _rows As DataRowCollection = Data_Select(_sSQL)
        For Each _row As DataRow In _rows
            _ris.Add(GetFieldString(_row.Item(0)))
        Next
        Return _ris
    End Function
    ''' <summary>
    ''' Each combined ranking is returned as an IndiceGara of type Folder, carrying its code, title
    ''' and short title.
    ''' </summary>
    Protected Overrides Function Int_Get_Combinate() As List(Of IndiceGara)
        Dim _ris As New List(Of IndiceGara)

        Dim _sql As String = "Select Codice,Intestazione,IntBreve from combinate"
        Dim _rows As DataRowCollection = Data_Select(_sql)
        For Each _row As DataRow In _rows
            _ris.Add(New IndiceGara(GetFieldString(_row("codice")), GetFieldString(_row("intestazione")), GetFieldString(_row("IntBreve")), Gara.TipoGaraEnum.Folder))
        Next
        Return _ris
    End Function
    ''' <summary>
    ''' Copies the first row of DatiGenerali into a new Manifestazione_DatiGenerali. If there is no
    ''' row, the user is warned and the object is returned with its fields unfilled.
    ''' </summary>
    Protected Overrides Function Int_Get_Manifestazione_DatiGenerali(Manifestazione_Id As Integer, Federazione_Id As Integer) As Manifestazione_DatiGenerali
        Dim _ris As New Manifestazione_DatiGenerali
        Dim _sql As String = "Select intestazione1,intestazione2,DataInizio,DataFine,Organizzazione,intestazione3 ,sponsor,Località,Cronometraggio from DatiGenerali"

        Dim _row As DataRow = Data_Select1(_sql)
        If Not _row Is Nothing Then

            _ris.intestazione1 = GetFieldString(_row("intestazione1"))
            _ris.intestazione2 = GetFieldString(_row("intestazione2"))
            _ris.intestazione3 = GetFieldString(_row("intestazione3"))
            _ris.datainizio = GetFieldString(_row("datainizio"))
            _ris.DataFine = GetFieldString(_row("DataFine"))
            _ris.Organizzazione = GetFieldString(_row("Organizzazione"))
            _ris.sponsor = GetFieldString(_row("sponsor"))
            _ris.Località = GetFieldString(_row("Località"))
            _ris.ElaborazioneCronometraggio = GetFieldString(_row("Cronometraggio"))
        Else
            MsgBox("database non raggiungibile Verificare/Modificare il percorso e chiudere l'applicazione")
        End If
        Return _ris
    End Function

    ''' <summary>
    ''' Reads the high-jump bar progressions for one event, in the order of the numero column. Each
    ''' Progressione holds round, group, number and height.
    ''' </summary>
    Protected Overrides Function Int_Get_Lista_Progressioni_Alto(p_Gara As Gara) As List(Of Progressione)
        Dim v_Codgara As String = p_Gara.Codice
        Dim v_progressioni As New List(Of Progressione)

        '------------------------------------------------------------------------------
        ' Crea lista turni e gruppi in ingresso al salto in alto
        '------------------------------------------------------------------------------
        'Create Lista_Progressioni
        Dim sqlstr1 As String = "select * from progressioni where codGara = '" & SqlText(v_Codgara) & "' order by numero"
        Dim _rows As DataRowCollection = _Manifestazione.DB.Data_Select(sqlstr1)
        For Each _myrow As DataRow In _rows
            v_progressioni.Add(New Progressione(GetFieldString(_myrow("Turno")),
                                                  GetFieldString(_myrow("Gruppo")),
                                                  DBInterface.Db2int(_myrow("numero")),
                                                  GetFieldString(_myrow("misura"))))
        Next

        Return v_progressioni
    End Function

    ''' <summary>
    ''' Returns the bibs listed in FGDNS for the given event and the phase type of phase nfaseId.
    ''' </summary>
    Protected Overrides Function Int_Get_updateFGDNS(g As Gara, nfaseId As Integer) As List(Of String)
        Dim v_listaPettorali As New List(Of String)
        Dim morerows As DataRowCollection = _Manifestazione.DB.Data_Select("select pettorale from FGDNS where gara = '" & SqlText(g.Codice) & "' and fase = '" & SqlText(g.Fasi(nfaseId).TipoFase) & "'")
        For Each morerow As DataRow In morerows
            v_listaPettorali.Add(GetFieldString(morerow(0)))
        Next
        Return v_listaPettorali
    End Function
    ''' <summary>
    ''' Reads the medal table joined to each team's details.
    ''' </summary>
    Protected Overrides Function Int_GetMedagliere() As List(Of Medagliere_Item)
        Dim _rows As DataRowCollection
        Dim _row As DataRow

        Dim _listamedagliere As List(Of Medagliere_Item)

        Dim _medagliere_Item As Medagliere_Item

        ' Ordering by right(' ' & classifica, 2) left-pads one-digit text ranks, so " 2" sorts
        ' before "10" as it would numerically.
        Dim _sql As String = "Select CodClas,CodSoc,medaglieredati.Classifica,Parità,Oro,Argento,Bronzo,Altre,Totale,Denominazione,abbreviazione,codregione,codprovincia from Medaglieredati INNER JOIN Società ON medaglieredati.CodSoc = Società.Codice order by right(' ' & medaglieredati.classifica,2)"

        _rows = _Manifestazione.DB.Data_Select(_sql)
        _listamedagliere = New List(Of Medagliere_Item)

        If Not _rows Is Nothing Then
            For Each _row In _rows
                _medagliere_Item = New Medagliere_Item(GetFieldString(_row("CodClas")),
                                                       GetFieldString(_row("CodSoc")),
                                                       GetFieldString(_row("Classifica")),
                                                       GetFieldString(_row("Parità")),
                                        GetFieldString(_row("Oro")),
                                        GetFieldString(_row("Argento")),
                                        GetFieldString(_row("Bronzo")),
                                        GetFieldString(_row("Altre")),
                                        GetFieldString(_row("Totale")),
                                        GetFieldString(_row("Denominazione")),
                                        GetFieldString(_row("abbreviazione")),
                                        GetFieldString(_row("codregione")),
                                        GetFieldString(_row("codprovincia")))


                _listamedagliere.Add(_medagliere_Item)

            Next

        End If

        Return _listamedagliere

    End Function
    ''' <summary>
    ''' Builds a combined ranking of athletes and their teams from rows that meet the rules, ordered
    ''' by rank. The ByRef totals are filled from the row ranked "1", with the same five-character
    ''' block count used by Int_GetSocRegole_Classifica.
    ''' </summary>
    Protected Overrides Function Int_Get_Combinate_Classifica(pGaraID As String, ByRef sGareTot As String, ByRef sGareDone As String, formato_Nominativo As Integer) As List(Of Classifica_Combinate)
        Dim _rows As DataRowCollection
        Dim _riga As DataRow

        Dim _gareTot As String, _gareDone As String
        Dim _gDone As Integer


        Dim _sql As String = "SELECT Combinate.Codice, Combinate.Intestazione, Combinate.IntBreve, ComPunti.CodClas, ComPunti.Punti, ComPunti.Classifica, ComPunti.RispettoRegole, Atleti.NTessera, Atleti.Nominativo, Atleti.Cognome, Atleti.Nome, Atleti.DatNas, Società.Codice, Società.Denominazione, Società.Abbreviazione, Società.CodRegione, Società.CodProvincia,combinate.NumGareCom ,Compunti.Piazzamenti " _
& " FROM Combinate INNER JOIN ((ComPunti INNER JOIN Atleti ON ComPunti.Ntessera = Atleti.NTessera) INNER JOIN Società ON Atleti.SocGara = Società.Codice) ON Combinate.Codice = ComPunti.CodClas" _
& " WHERE  Combinate.Codice = '" & SqlText(pGaraID) & "' and ComPunti.RispettoRegole = 'S' ORDER BY ComPunti.Classifica"

        sGareDone = ""
        sGareTot = ""
        _rows = Data_Select(_sql)
        Dim _RisClasse As New List(Of Classifica_Combinate)
        Dim _classcom As Classifica_Combinate
        If Not _rows Is Nothing Then

            For Each _riga In _rows
                _classcom = New Classifica_Combinate(
                GetFieldString(_riga("Ntessera")),
                GetFieldString(_riga("Nominativo")),
                GetFieldString(_riga("Nome")),
                GetFieldString(_riga("Cognome")),
                GetFieldString(_riga("DatNas")),
                GetFieldString(_riga("società.codice")),
                GetFieldString(_riga("Denominazione")),
                GetFieldString(_riga("Abbreviazione")),
                GetFieldString(_riga("CodRegione")),
                GetFieldString(_riga("CodProvincia")),
                GetFieldString(_riga("classifica")),
                GetFieldString(_riga("Punti")),
                formato_Nominativo)

                If _classcom.Combinata_Classifica.Trim = "1" Then
                    _gareTot = GetFieldString(_riga("NumGareCom"))
                    _gareDone = GetFieldString(_riga("Piazzamenti"))
                    If _gareDone.Length Mod 5 <> 0 Then
                        _gDone = (5 - (_gareDone.Length Mod 5) + _gareDone.Length) / 5
                    Else
                        _gDone = _gareDone.Length / 5
                    End If
                    sGareDone = _gDone.ToString("###0")
                    sGareTot = _gareTot
                End If

                _RisClasse.Add(_classcom)
            Next

        End If
        Return _RisClasse
    End Function

    ''' <summary>
    ''' Per-event results tables are named "gara" plus the event code. Access table names ignore
    ''' case, so this matches the upper-case names from GetTablesCollectionString.
    ''' </summary>
    Private Function Get_TabGara(ByVal CodGara As String) As String
        Return "gara" & CodGara
    End Function

    ''' <summary>
    ''' Per-phase columns carry the phase number as a suffix, so phase 2 reads Corsia2, Prestazione2
    ''' and so on. For cross-country and road events, the ranking passed in the Classifica position
    ''' is the trimmed ClassificaF value.
    ''' </summary>
    Private Function Get_Atleta_FromDataRow_Corsa(r As DataRow, FaseId As String, isCampestreStrada As Boolean) As Atleta_Gara
        Dim s_RecordFase As String = GetFieldString(r("Record" & FaseId))
        Dim s_ClassificaF As String = GetFieldString(r("Classifica" & FaseId))
        If isCampestreStrada Then
            s_ClassificaF = GetFieldString(r("Classificaf" & FaseId)).Trim
        End If

        Dim _atleta As New Atleta_Gara(GetFieldString(r("nome")),
                                       GetFieldString(r("Cognome")),
                                       GetFieldString(r("Corsia" & FaseId)),
                                       GetFieldString(r("Pettorale" & FaseId)),
                                       GetFieldString(r("NTessera")),
                                       GetFieldString(r("SocGara")),
                                       GetFieldString(r("DatNas")),
                                       GetFieldString(r("TipoCL" & FaseId)),
                                       s_ClassificaF,
                                       GetFieldString(r("Passaggio" & FaseId)),
                                       GetFieldString(r("Piazzamento" & FaseId)),
                                       GetFieldString(r("PuntiTot")),
                                       GetFieldString(r("Titolo")),
                                       New cPrestazioneCorsa(GetFieldString(r("Prestazione" & FaseId))),
                                       GetFieldString(r("denominazione")),
                                       GetFieldString(r("Abbreviazione")),
                                       GetFieldString(r("CodRegione")),
                                       GetFieldString(r("CodProvincia")),
                                       GetFieldString(r("Nominativo")),
                                       GetFieldString(r("ClassificaF" & FaseId)),
                                       s_RecordFase, _Manifestazione.Formato_Nominativo, "", "", "", "")
        Return _atleta
    End Function
    ''' <summary>
    ''' Field events pass Numero where track events pass the lane. Each phase has six attempts named
    ''' by phase then attempt, so Prestazione23 is phase 2, attempt 3, and the Vento columns follow
    ''' the same pattern.
    ''' </summary>
    Private Function Get_Atleta_FromDataRow_Lancio(r As DataRow, FaseId As String) As Atleta_Gara
        Dim s_RecordFase As String = GetFieldString(r("Record" & FaseId))

        Dim _atleta As New Atleta_Gara(GetFieldString(r("nome")),
                                       GetFieldString(r("Cognome")),
                                       GetFieldString(r("Numero" & FaseId)),
                                       GetFieldString(r("Pettorale" & FaseId)),
                                       GetFieldString(r("NTessera")),
                                       GetFieldString(r("SocGara")),
                                       GetFieldString(r("DatNas")),
                                       GetFieldString(r("TipoCL" & FaseId)),
                                       GetFieldString(r("Classifica" & FaseId)),
                                       GetFieldString(r("Passaggio" & FaseId)),
                                       GetFieldString(r("Piazzamento" & FaseId)),
                                       GetFieldString(r("PuntiTot")),
                                       GetFieldString(r("Titolo")),
                                       New cPrestazioneLancioLungoPeso(
                                        GetFieldString(r("migliore" & FaseId)),
                                        GetFieldString(r("Prestazione" & FaseId & "1")),
                                        GetFieldString(r("Prestazione" & FaseId & "2")),
                                        GetFieldString(r("Prestazione" & FaseId & "3")),
                                        GetFieldString(r("Prestazione" & FaseId & "4")),
                                        GetFieldString(r("Prestazione" & FaseId & "5")),
                                        GetFieldString(r("Prestazione" & FaseId & "6")),
                                        GetFieldString(r("Vento" & FaseId & "1")),
                                        GetFieldString(r("Vento" & FaseId & "2")),
                                        GetFieldString(r("Vento" & FaseId & "3")),
                                        GetFieldString(r("Vento" & FaseId & "4")),
                                        GetFieldString(r("Vento" & FaseId & "5")),
                                        GetFieldString(r("Vento" & FaseId & "6")),
                                        GetFieldString(r("VentoMigliore" & FaseId))),
                                                       GetFieldString(r("denominazione")),
                                       GetFieldString(r("Abbreviazione")),
                                       GetFieldString(r("CodRegione")),
                                       GetFieldString(r("CodProvincia")),
                                       GetFieldString(r("Nominativo")),
                                       GetFieldString(r("ClassificaF" & FaseId)),
                                       s_RecordFase, _Manifestazione.Formato_Nominativo, GetFieldString(r("U3Ordine")), "", "", "")
        Return _atleta
    End Function

    ''' <summary>
    ''' Builds the high-jump performance from the phase's columns. Its progression list starts empty
    ''' here.
    ''' </summary>
    Private Function Get_Atleta_FromDataRow_Alto(r As DataRow, FaseId As String) As Atleta_Gara
        Dim s_RecordFase As String = GetFieldString(r("Record" & FaseId))

        Dim _prestazione As New cPrestazioneAlto(
                                        GetFieldString(r("Prestazione" & FaseId)),
                                        GetFieldString(r("Tentativo" & FaseId)),
                                        GetFieldString(r("nulli" & FaseId)),
                                        GetFieldString(r("Progressioni" & FaseId)),
                                        GetFieldString(r("ClassificaF" & FaseId)),
                                        GetFieldString(r("Gruppo" & FaseId)))
        _prestazione.Lista_Progressioni = New List(Of singola_Progressione)

        Dim _atleta As New Atleta_Gara(GetFieldString(r("nome")),
                                       GetFieldString(r("Cognome")),
                                       GetFieldString(r("Numero" & FaseId)),
                                       GetFieldString(r("Pettorale" & FaseId)),
                                       GetFieldString(r("NTessera")),
                                       GetFieldString(r("SocGara")),
                                       GetFieldString(r("DatNas")),
                                       GetFieldString(r("TipoCL" & FaseId)),
                                       GetFieldString(r("Classifica" & FaseId)),
                                       GetFieldString(r("Passaggio" & FaseId)),
                                       GetFieldString(r("Piazzamento" & FaseId)),
                                       GetFieldString(r("PuntiTot")),
                                       GetFieldString(r("Titolo")),
                                       _prestazione,
                                       GetFieldString(r("denominazione")),
                                       GetFieldString(r("Abbreviazione")),
                                       GetFieldString(r("CodRegione")),
                                       GetFieldString(r("CodProvincia")),
                                       GetFieldString(r("Nominativo")),
                                       GetFieldString(r("ClassificaF" & FaseId)),
                                       s_RecordFase, _Manifestazione.Formato_Nominativo, "", "", "", "")
        Return _atleta
    End Function
    ''' <summary>
    ''' A relay participant is a team, so CodSoci fills both identity positions of Partecipante_gara
    ''' and the team details come from Società.
    ''' </summary>
    Private Function Get_Partecipante_FromDataRow_Staffetta(r As DataRow, FaseId As String) As Partecipante_gara
        Dim s_RecordFase As String = GetFieldString(r("Record" & FaseId))

        Dim _atleta As New Partecipante_gara(GetFieldString(r("CodSoci")),
                                       GetFieldString(r("Corsia" & FaseId)),
                                      GetFieldString(r("Pettorale" & FaseId)),
                                       GetFieldString(r("CodSoci")),
                                       GetFieldString(r("TipoCL" & FaseId)),
                                       GetFieldString(r("Classifica" & FaseId)),
                                       GetFieldString(r("Passaggio" & FaseId)),
                                       GetFieldString(r("Piazzamento" & FaseId)),
                                       GetFieldString(r("PuntiTot")),
                                       GetFieldString(r("Titolo")),
                                       New cPrestazioneCorsa(GetFieldString(r("Prestazione" & FaseId))),
                                       GetFieldString(r("denominazione")),
                                        GetFieldString(r("Abbreviazione")),
                                         GetFieldString(r("CodRegione")),
                                       GetFieldString(r("codprovincia")),
                                        GetFieldString(r("ClassificaF" & FaseId)),
                                         s_RecordFase, "", "", "")
        Return _atleta
    End Function
    ''' <summary>
    ''' Rebuilds the participant lists of every heat of one event from its results table. The query
    ''' joins Società for relays, or Atleti and then Società otherwise.
    ''' </summary>
    Protected Overrides Sub Int_Get_Refresh_Dati_Gara(p_Gara As Gara)


        Dim sqlstr As String

        ' AndAlso keeps the cast to GaraCorsa from running for events that are not track events.
        Dim isCampestreStrada As Boolean = (p_Gara.TipoGaraE = Gara.TipoGaraEnum.Corsa) AndAlso DirectCast(p_Gara, GaraCorsa).IsCampestreStrada

        Dim s_TabGara As String = Get_TabGara(p_Gara.Codice)

        sqlstr = "SELECT " & s_TabGara & ".* "
        If p_Gara.TipoGaraE = Gara.TipoGaraEnum.Staffetta Then

            sqlstr &= ",società.Denominazione,Società.Abbreviazione,Società.CodRegione,Società.CodProvincia" _
                & " FROM  " & s_TabGara & " INNER JOIN Società On " & s_TabGara & ".CodSoci = Società.Codice"


        Else

            sqlstr &= ",atleti.Nome,atleti.Cognome ,atleti.socgara ,atleti.Datnas,società.Denominazione,Società.Abbreviazione,Società.CodRegione,Società.CodProvincia,atleti.Nominativo"

            sqlstr &= " FROM (" & s_TabGara & " INNER JOIN Atleti ON " & s_TabGara & ".NTessera = Atleti.NTessera) INNER JOIN Società ON Atleti.SocGara = Società.Codice"
        End If


        Dim _rows As DataRowCollection = _Manifestazione.DB.Data_Select(sqlstr)
        Dim sAtleta As String
        Dim f, e As Integer

        ' Phases and heats are cleared from index 1, matching the numbering used below, where the
        ' phase number doubles as the column suffix and the heat number as the array index.
        For f = 1 To p_Gara.Fasi.Length - 1
            For e = 1 To p_Gara.Fasi(f).SingoliEventi.Length - 1
                p_Gara.Fasi(f).SingoliEventi(e).Partecipanti.Clear()
            Next
        Next

        ' A row can take part in several phases. For each described phase, the heat or group
        ' column for that phase decides the placement: "3" in Batteria1 puts the participant in
        ' heat 3 of phase 1, while a blank or non-numeric value leaves them out of that phase.
        For Each _r As DataRow In _rows
            For k As Integer = 1 To p_Gara.Fasi.Length - 1

                Dim _Atleta As Partecipante_gara = Nothing

                If p_Gara.Fasi(k).Descrizione <> "" Then

                    sAtleta = ""
                    Select Case p_Gara.TipoGaraE
                        Case Gara.TipoGaraEnum.Corsa
                            sAtleta = GetFieldString(_r("Batteria" & k))
                            _Atleta = Get_Atleta_FromDataRow_Corsa(_r, k, isCampestreStrada)
                        Case Gara.TipoGaraEnum.Alto
                            sAtleta = GetFieldString(_r("Gruppo" & k))
                            _Atleta = Get_Atleta_FromDataRow_Alto(_r, k)

                        Case Gara.TipoGaraEnum.lungo, Gara.TipoGaraEnum.disco, Gara.TipoGaraEnum.peso
                            sAtleta = GetFieldString(_r("Gruppo" & k))

                            _Atleta = Get_Atleta_FromDataRow_Lancio(_r, k)
                        Case Gara.TipoGaraEnum.Staffetta
                            sAtleta = GetFieldString(_r("Batteria" & k))

                            _Atleta = Get_Partecipante_FromDataRow_Staffetta(_r, k)
                    End Select
                    Dim _idx As Integer
                    ' The parsed number is used directly as the heat index, so heat numbers in the
                    ' table must fall within the phase's SingoliEventi array.
                    If Integer.TryParse(sAtleta, _idx) Then   ' turno

                        p_Gara.Fasi(k).SingoliEventi(_idx).Partecipanti.Add(_Atleta)

                    End If

                End If
            Next


        Next

    End Sub


End Class

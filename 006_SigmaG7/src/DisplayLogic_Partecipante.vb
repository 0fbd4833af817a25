' Fills _ResultsData with the placeholder-to-text entries a display template uses to show one race
' participant. DisplayLogic_Partecipante resolves the race, round and participant, and adds
' identity, team, flag and best-mark keys. DisplayLogic_Partecipante_Prestazioni adds the mark,
' region, record and ranking. The Lancio, Alto and podium classes add attempt or podium keys on
' top. Every int_getData override calls the base version first, so a subclass either adds new keys
' or, like the podium classes, updates an entry the base already added. Objects built from a
' participant object instead of a bib and event index have no round, which drops the round keys
' and the live ranking.
Imports commonObj

''' <summary>
''' Adds no keys of its own, so a running participant gets the performance keys unchanged.
''' </summary>
Public Class DisplayLogic_Partecipante_Corsa
    Inherits DisplayLogic_Partecipante_Prestazioni

    Public Sub New(ByVal pManifestazione As Manifestazione, PettoraleAtleta As String, pEventoId As IndiceEvento)
        MyBase.New(pManifestazione, PettoraleAtleta, pEventoId)
    End Sub

End Class


Public Class DisplayLogic_Partecipante_Prestazioni
    Inherits DisplayLogic_Partecipante
    ''' <summary>
    ''' Selects Classificaf over Classifica for the ranking. Only the six-argument constructor sets
    ''' it, so construction by bib and event index always uses Classifica.
    ''' </summary>
    Dim _IsFinale As Boolean = False

    Public Sub New(ByVal pManifestazione As Manifestazione, PettoraleAtleta As String, pEventoId As IndiceEvento)
        MyBase.New(pManifestazione, PettoraleAtleta, pEventoId)
    End Sub

    ''' <summary>
    ''' Builds from a given participant with no round, as a non-final.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione, Pettorale_Atleta As String, p As Partecipante_gara, pGaraID As String, TitoloTurno As String)
        Me.New(pManifestazione, Pettorale_Atleta, p, pGaraID, TitoloTurno, False)
    End Sub
    Public Sub New(ByVal pManifestazione As Manifestazione, Pettorale_Atleta As String, p As Partecipante_gara, pGaraID As String, TitoloTurno As String, p_isFinale As Boolean)
        MyBase.New(pManifestazione, Pettorale_Atleta, p, pGaraID, TitoloTurno)
        _IsFinale = p_isFinale
    End Sub

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim Classifica As String = ""
        Dim Rit As Integer = 0
        Rit = MyBase.int_getData(_Manifestazione)

        _ResultsData.Add("@@P.", New SubstDataElement((Gara.DisplayTipoClOrPrestazione(_Partecipante.TipoCL.Trim(), _Partecipante.Prestazione.prestazione, DisplayDataManager.Get_Default_Language))))
        _ResultsData.Add("@@R.", New SubstDataElement(CType(_Partecipante, Partecipante).SocCodRegione))

        ' The record key exists only when there is record text and Prm_Record.IsSottopancia is
        ' set; otherwise templates find no @@RK. entry.
        If _Partecipante.record.Trim <> "" And MainForm.Prm_Record.IsSottopancia = True Then
            _ResultsData.Add("@@RK.", New SubstDataElement(_Partecipante.record.Trim))
        End If

        If _IsFinale Then
            Classifica = Gara.DisplayTipoClOrPrestazione(_Partecipante.TipoCL.Trim(), _Partecipante.Classificaf, DisplayDataManager.Get_Default_Language)
        Else
            Classifica = Gara.DisplayTipoClOrPrestazione(_Partecipante.TipoCL.Trim(), _Partecipante.Classifica, DisplayDataManager.Get_Default_Language)
        End If
        ' Val is 0 for an empty or non-numeric ranking. The live ranking is then computed over all
        ' participants of the event when there is a round, and Classifica is read again, even for a final.
        If Val(Classifica) = 0 Then
            'setto la classifica istantanea
            If _Singoloevento IsNot Nothing Then
                _Singoloevento.Partecipanti = SetClassificaIstantanea(_Singoloevento.Partecipanti)
            End If
            Classifica = Gara.DisplayTipoClOrPrestazione(_Partecipante.TipoCL.Trim(), _Partecipante.Classifica, DisplayDataManager.Get_Default_Language)
            ' If the ranking is still 0 after the recomputation, the key is left blank rather than
            ' showing a zero.
            If Val(Classifica) = 0 Then
                Classifica = ""
            End If
        End If
        _ResultsData.Add("@@Z.", New SubstDataElement(Classifica))
        ' ReplaceDRecords runs only when the race ID resolved to a race.
        If _Gara IsNot Nothing Then
            ReplaceDRecords(_Gara)
        End If
        Return Rit
    End Function


End Class

''' <summary>
''' Adds per-attempt mark and wind keys from the participant's cPrestazioneLancioLungoPeso
''' performance, and returns the number of attempts holding a mark instead of the base result.
''' </summary>
Public Class DisplayLogic_Partecipante_Lancio
    Inherits DisplayLogic_Partecipante_Prestazioni

    ''' <summary>
    ''' Both properties cast on every access, so they throw InvalidCastException when the
    ''' participant or its performance is of another type.
    ''' </summary>
    Public ReadOnly Property Atleta_gara As Atleta_Gara
        Get
            Return CType(_Partecipante, Atleta_Gara)
        End Get
    End Property
    Public ReadOnly Property Prestazione_Lancio As cPrestazioneLancioLungoPeso
        Get
            Return CType(Atleta_gara.Prestazione, cPrestazioneLancioLungoPeso)
        End Get
    End Property

    Public Sub New(ByVal pManifestazione As Manifestazione, PettoraleAtleta As String, pEventoId As IndiceEvento)
        MyBase.New(pManifestazione, PettoraleAtleta, pEventoId)
    End Sub
    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim Rit As Integer = 0
        Rit = MyBase.int_getData(_Manifestazione)

        Dim R_ As Integer
        Dim ret As Integer = 0
        ' Index 0 of the arrays is skipped; attempts run from 1 to Length-1. _Vento is read at the
        ' same indexes, so it must be at least as long as _Prestazioni. Each attempt is published
        ' under two key spellings.
        For R_ = 1 To Prestazione_Lancio._Prestazioni.Length - 1
            _ResultsData.Add("@@P" & R_ & ".", New SubstDataElement(Prestazione_Lancio._Prestazioni(R_).Trim))
            _ResultsData.Add("@@V" & R_ & ".", New SubstDataElement(Prestazione_Lancio._Vento(R_).Trim))
            ' @@P.1 @@P.2... @@V.1 @@V.2...
            _ResultsData.Add("@@P." & R_, New SubstDataElement(Prestazione_Lancio._Prestazioni(R_).Trim))
            _ResultsData.Add("@@V." & R_, New SubstDataElement(Prestazione_Lancio._Vento(R_).Trim))

            ' Only non-blank attempts are counted. With six attempts of which three hold a mark,
            ' the method returns 3, and the base result is dropped.
            If Prestazione_Lancio._Prestazioni(R_).Trim <> "" Then
                ret = ret + 1
            End If
        Next R_
        Return ret
    End Function
End Class

''' <summary>
''' Shows a GaraAlto progression. The constructor fills _Progressione_Atleta with at most the last
''' six heights and their attempt strings, and int_getData turns each height into height, attempt
''' and per-attempt image keys.
''' </summary>
Public Class DisplayLogic_Partecipante_Alto
    Inherits DisplayLogic_Partecipante_Prestazioni
    ''' <summary>
    ''' Field initializers run after MyBase.New, so _Gara has already been set by the base
    ''' constructor when this cast runs. The cast fails if the race is not a GaraAlto.
    ''' </summary>
    Dim _GaraAlto As GaraAlto = CType(_Gara, GaraAlto)
    Private _Progressione_Atleta() As Progressione
    Dim _NumberofElements As Integer

    Public Sub New(ByVal pManifestazione As Manifestazione, PettoraleAtleta As String, pEventoId As IndiceEvento)
        MyBase.New(pManifestazione, PettoraleAtleta, pEventoId)
        ' With no participant for the bib, no progression is built and the count stays 0.
        If _Partecipante IsNot Nothing Then
            _NumberofElements = GetNumberofPrestazioni()
        Else
            _NumberofElements = 0
        End If
    End Sub

    ''' <summary>
    ''' Walks the event's height table in order, pairing each height with the athlete's entry of the
    ''' same measure; heights with no entry are skipped. Heights at or below the performance are
    ''' kept, and so are passes ("-") above it. The first other height above it is kept only if the
    ''' previous matched entry contained "O" or "-", and then the walk stops. Example: performance
    ''' 1.80 with 1.75 "O", 1.80 "XO", 1.85 "XXX" gives three rows.
    ''' </summary>
    Private Function Set_Progressione_Atleta_By_ListSingoleProgressioni(p_pr As cPrestazioneAlto, ByVal tab_progressioni As List(Of Progressione)) As List(Of Progressione)
        Dim prog_atleta As New List(Of Progressione)

        Dim min_is_X As Boolean = False

        Dim Prev_Prog As New singola_Progressione("", "", "", "")
        For Each prog In tab_progressioni

            For Each el In p_pr.Lista_Progressioni
                If prog.Misura = el.misura Then
                    ' With no performance yet, only the first matched height is kept, and the walk
                    ' stops.
                    If p_pr.prestazione = "" Then
                        prog.Nulli = el.progressione
                        prog_atleta.Add(prog)
                        min_is_X = True
                    ElseIf el.misura <= CType(p_pr, cPrestazione).prestazione Then
                        prog.Nulli = el.progressione
                        prog_atleta.Add(prog)
                    Else
                        If el.progressione.Contains("-") Then
                            prog.Nulli = el.progressione
                            prog_atleta.Add(prog)
                        Else
                            ' Prev_Prog starts with an empty progression, so a first matched
                            ' height above the performance is never included.
                            If Prev_Prog.progressione.Contains("O") Or Prev_Prog.progressione.Contains("-") Then
                                prog.Nulli = el.progressione
                                prog_atleta.Add(prog)
                            End If
                            min_is_X = True
                        End If

                    End If
                    Prev_Prog = el
                    Exit For
                End If

            Next
            If min_is_X Then
                Exit For
            End If
        Next
        Return prog_atleta
    End Function

    ''' <summary>
    ''' Splits Progressioni into three-character chunks, one per height, and assigns them to the
    ''' table's heights in order from the first, not by measure. A shorter last chunk is kept. When
    ''' the last chunk is not "XXX", an empty entry is appended for the next height. Example: "XO-O"
    ''' gives "XO-", "O", "" for the first three heights, and "XO-XXX" gives two.
    ''' </summary>
    Private Function Set_Progressione_Atleta_By_StringProgressioni(p_pr As cPrestazioneAlto, ByVal tab_progressioni As List(Of Progressione)) As List(Of Progressione)
        Dim i, temp_i As Integer
        Dim s_pro, s_temp As String
        Dim n_el_Progression, i_temp As Integer
        Dim prog_atleta As New List(Of Progressione)
        s_pro = p_pr.Progressioni
        s_temp = s_pro
        ' i_temp is 0 here, so the array starts with one unset slot that the first chunk
        ' overwrites.
        Dim misure_vet(i_temp) As String

        ' When the length is a multiple of 3, the last step lands on the end of the string, where
        ' Substring returns "" and the loop exits.
        For i = 0 To s_pro.Length Step 3
            If s_pro.Length >= 3 Then
                If (i + 3) < s_pro.Length Then ' se ci sono almeno 3 misure... caso normale
                    s_temp = s_pro.Substring(i, 3)
                Else
                    s_temp = s_pro.Substring(i) ' per gestire le progressioni senza XXX alla fine !!
                End If
            Else ' caso strano in cui la progressione e' una sola misura 
                s_temp = s_pro
            End If
            If s_temp = "" Then
                Exit For
            End If

            ReDim Preserve misure_vet(i_temp)
            misure_vet(i_temp) = s_temp
            i_temp = i_temp + 1
        Next
        ' For an empty Progressioni, the single slot is still unset; it compares unequal to "XXX",
        ' so it becomes the one empty entry.
        If misure_vet(misure_vet.Length - 1) <> "XXX" Then
            ReDim Preserve misure_vet(i_temp)
            misure_vet(i_temp) = ""
            i_temp = i_temp + 1
        End If
        n_el_Progression = misure_vet.Length - 1
        prog_atleta = New List(Of Progressione)
        i_temp = 0
        For Each prog In tab_progressioni
            If i_temp > n_el_Progression Then
                Exit For
            End If
            prog.Nulli = misure_vet(i_temp)
            prog_atleta.Add(prog)
            i_temp = i_temp + 1
        Next
        Return prog_atleta
    End Function

    ''' <summary>
    ''' Uses the list-based mapping when the performance holds single progressions, and the
    ''' string-based one otherwise, then keeps only the last six rows. Example: eight rows give
    ''' temp_ind 2, so rows 2 to 7 are copied. With no rows, ReDim to -1 leaves an empty array and
    ''' the count is 0.
    ''' </summary>
    Private Function GetNumberofPrestazioni() As Integer
        Dim p_pr As cPrestazioneAlto = CType(_Partecipante.Prestazione, cPrestazioneAlto)
        Dim tab_progressioni As List(Of Progressione) = _GaraAlto.GetProgressione(_Singoloevento, (CType(_Partecipante.Prestazione, cPrestazioneAlto)).GruppoProgressione)
        Dim prog_atleta As List(Of Progressione)
        If p_pr.Lista_Progressioni.Count > 0 Then

            prog_atleta = Set_Progressione_Atleta_By_ListSingoleProgressioni(p_pr, tab_progressioni)
        Else
            prog_atleta = Set_Progressione_Atleta_By_StringProgressioni(p_pr, tab_progressioni)
        End If
        If prog_atleta.Count > 6 Then
            Dim temp_ind As Integer = prog_atleta.Count - 6
            ReDim _Progressione_Atleta(6 - 1)
            For i = 0 To 6 - 1
                _Progressione_Atleta(i) = prog_atleta(i + temp_ind)
            Next i
        Else
            ReDim _Progressione_Atleta(prog_atleta.Count - 1)
            For i = 0 To prog_atleta.Count - 1
                _Progressione_Atleta(i) = prog_atleta(i)
            Next
        End If
        Return _Progressione_Atleta.Length
    End Function
    ''' <summary>
    ''' Builds the same string-based mapping as an array of table rows, writing each chunk into its
    ''' row, and keeps the last six rows the same way.
    ''' </summary>
    Private Function GetNumberofPrestazioni_Access() As Integer
        Dim i, temp_i As Integer
        Dim s_pro, s_temp As String
        Dim n_el_Progression_Atleta, i_temp As Integer

        Dim tab_progressioni As List(Of Progressione) = _GaraAlto.GetProgressione(_Singoloevento, (CType(_Partecipante.Prestazione, cPrestazioneAlto)).GruppoProgressione)
        s_pro = (CType(_Partecipante.Prestazione, cPrestazioneAlto)).Progressioni
        s_temp = s_pro

        Dim misure_vet(i_temp) As String

        For i = 0 To s_pro.Length Step 3
            If s_pro.Length >= 3 Then
                If (i + 3) < s_pro.Length Then ' se ci sono almeno 3 misure... caso normale
                    s_temp = s_pro.Substring(i, 3)
                Else
                    s_temp = s_pro.Substring(i) ' per gestire le progressioni senza XXX alla fine !!
                End If
            Else ' caso strano in cui la progressione e' una sola misura 
                s_temp = s_pro
            End If
            If s_temp = "" Then
                Exit For
            End If

            ReDim Preserve misure_vet(i_temp)
            misure_vet(i_temp) = s_temp
            i_temp = i_temp + 1
        Next

        If misure_vet(misure_vet.Length - 1) <> "XXX" Then
            ReDim Preserve misure_vet(i_temp)
            misure_vet(i_temp) = ""
            i_temp = i_temp + 1
        End If
        n_el_Progression_Atleta = misure_vet.Length - 1

        i_temp = 0
        Dim prog_vet(i_temp) As Progressione

        For Each prog In tab_progressioni
            ReDim Preserve prog_vet(i_temp)
            prog_vet(i_temp) = prog
            prog_vet(i_temp).Nulli = misure_vet(i_temp)
            i_temp = i_temp + 1
            ' The check comes after the copy, so the walk stops once every chunk, including the
            ' appended empty one, has a row.
            If i_temp > n_el_Progression_Atleta Then
                Exit For
            End If
        Next
        If prog_vet.Length > 6 Then
            Dim temp_ind As Integer = prog_vet.Length - 6
            ReDim _Progressione_Atleta(6 - 1)
            For i = 0 To 6 - 1
                _Progressione_Atleta(i) = prog_vet(i + temp_ind)
            Next i
        Else
            _Progressione_Atleta = prog_vet
        End If
        Return _Progressione_Atleta.Length
    End Function
    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim Rit As Integer = 0
        Rit = MyBase.int_getData(_Manifestazione)

        Dim R_ As Integer
        Dim ret As Integer = 0
        Try
            ' Each row n (1-based) gets its height and attempt string under two key spellings,
            ' then keys for attempt positions 1 to 3. The count returned is the rows written, not
            ' the base result.
            For R_ = 0 To _Progressione_Atleta.Length - 1
                _ResultsData.Add("@@MS." & R_ + 1, New SubstDataElement(_Progressione_Atleta(R_).Misura))
                _ResultsData.Add("@@PR." & R_ + 1, New SubstDataElement(_Progressione_Atleta(R_).Nulli))

                _ResultsData.Add("@@MS" & R_ + 1 & ".", New SubstDataElement(_Progressione_Atleta(R_).Misura))
                _ResultsData.Add("@@PR" & R_ + 1 & ".", New SubstDataElement(_Progressione_Atleta(R_).Nulli))
                ' Each attempt character gets a @@TNTk.n text. X, O and - also get R.png, G.png
                ' and B.png; other characters get text only. Missing positions get blank text with
                ' W.png. Example: "XO" on row 2 gives TNT1.2 X with R.png, TNT2.2 O with G.png,
                ' and TNT3.2 blank with W.png.
                For i_Prog As Integer = 0 To 2
                    If _Progressione_Atleta(R_).Nulli.Length > i_Prog Then
                        Dim s_decisione As String = _Progressione_Atleta(R_).Nulli.Substring(i_Prog, 1)
                        _ResultsData.Add("@@TNT" & (i_Prog + 1) & "." & R_ + 1, New SubstDataElement(s_decisione))
                        If s_decisione = "X" Then
                            _ResultsData.Add("@@TNTC" & (i_Prog + 1) & "." & R_ + 1, New SubstDataElement("R.png"))
                        End If
                        If s_decisione = "O" Then
                            _ResultsData.Add("@@TNTC" & (i_Prog + 1) & "." & R_ + 1, New SubstDataElement("G.png"))
                        End If
                        If s_decisione = "-" Then
                            _ResultsData.Add("@@TNTC" & (i_Prog + 1) & "." & R_ + 1, New SubstDataElement("B.png"))
                        End If
                    Else
                        _ResultsData.Add("@@TNT" & (i_Prog + 1) & "." & R_ + 1, New SubstDataElement(""))
                        _ResultsData.Add("@@TNTC" & (i_Prog + 1) & "." & R_ + 1, New SubstDataElement("W.png"))
                    End If
                Next

                ret = ret + 1
            Next R_
        Catch ex As Exception
            ' Any exception ends the loop with a message box, and the count returned is the rows
            ' finished before it.
            MsgBox("errore progressione Atleta")
        End Try
        Return ret
    End Function
End Class

''' <summary>
''' Shows a participant given as an object as a podium entry, with the dictionary's podium text in
''' place of the round label.
''' </summary>
Public Class DisplayLogic_Partecipante_Podio
    Inherits DisplayLogic_Partecipante

    Private _Descrizione As String

    Public Sub New(ByVal pManifestazione As Manifestazione, P As Partecipante_gara, pGaraID As String)
        ' The base constructor takes the bib from P.IdentificativoGara and keeps no title, so the
        ' podium label is stored again in _Descrizione for int_getData.
        MyBase.New(pManifestazione, P.IdentificativoGara, P, pGaraID, New Dizionario(MainForm.Prm_Lingua.DefaultLanguage).Podio)
        Dim l As New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        _Descrizione = l.Podio
    End Sub

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer

        Dim s As New SubstDataElement

        Dim Rit As Integer = 0

        Rit = MyBase.int_getData(_Manifestazione)

        ' This constructor path leaves _Singoloevento Nothing, and the base adds @@TURNO. only for
        ' a round, so the key is normally added here.
        If _ResultsData.TryGetValue("@@TURNO.", s) Then
            s.Text = _Descrizione
        Else
            _ResultsData.Add("@@TURNO.", New SubstDataElement(_Descrizione))
        End If

        ' The base adds @@GARATURNO. whenever the race was found, so that entry is rewritten as
        ' the race heading plus the podium label. Without a race, the key holds the label alone.
        If _ResultsData.TryGetValue("@@GARATURNO.", s) Then
            s.Text = _Gara.Intestazione & " - " & _Descrizione
            Return Rit
        Else
            _ResultsData.Add("@@GARATURNO.", New SubstDataElement(_Descrizione))
            Return Rit
        End If

    End Function
End Class

Public Class DisplayLogic_Partecipante_Staffetta
    Inherits DisplayLogic_Partecipante_Prestazioni

    Public Sub New(ByVal pManifestazione As Manifestazione, PettoraleAtleta As String, pEventoId As IndiceEvento)
        MyBase.New(pManifestazione, PettoraleAtleta, pEventoId)

    End Sub
End Class

''' <summary>
''' Gives the same podium keys as DisplayLogic_Partecipante_Podio, but on top of the performance
''' keys. It is built as a final, so the ranking comes from Classificaf.
''' </summary>
Public Class DisplayLogic_Partecipante_Prestazioni_Podio
    Inherits DisplayLogic_Partecipante_Prestazioni

    Private _Descrizione As String

    Public Sub New(ByVal pManifestazione As Manifestazione, P As Partecipante_gara, pGaraID As String)
        MyBase.New(pManifestazione, P.IdentificativoGara, P, pGaraID, New Dizionario(MainForm.Prm_Lingua.DefaultLanguage).Podio, True)
        Dim l As New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        _Descrizione = l.Podio
    End Sub

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer

        Dim s As New SubstDataElement

        Dim Rit As Integer = 0

        Rit = MyBase.int_getData(_Manifestazione)

        If _ResultsData.TryGetValue("@@TURNO.", s) Then
            s.Text = _Descrizione
        Else
            _ResultsData.Add("@@TURNO.", New SubstDataElement(_Descrizione))
        End If

        If _ResultsData.TryGetValue("@@GARATURNO.", s) Then
            s.Text = _Gara.Intestazione & " - " & _Descrizione
            Return Rit
        Else
            _ResultsData.Add("@@GARATURNO.", New SubstDataElement(_Descrizione))
            Return Rit
        End If

    End Function
End Class


''' <summary>
''' Holds the race, round, bib and participant resolved at construction, and adds the keys shared by
''' every participant display.
''' </summary>
Public Class DisplayLogic_Partecipante
    Inherits DisplayLogic
    Const MAX_Detail_Alto As Integer = 6

    Protected _Gara As Gara
    Protected _Singoloevento As SingoloEvento
    Protected _EventoId As IndiceEvento
    Protected _templateFileName As String
    Protected _Pettorale As String
    Protected _Partecipante As Partecipante_gara

    ''' <summary>
    ''' Resolves race, round and participant from the event index, and looks the participant up in
    ''' the round by bib.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione, PettoraleAtleta As String, pEventoId As IndiceEvento)
        MyBase.New(pManifestazione)
        _EventoId = pEventoId
        _Pettorale = PettoraleAtleta
        _Gara = pManifestazione.getgara(pEventoId.GaraID)
        _Singoloevento = _Manifestazione.GetSingoloEventoFromIndiceEvento(pEventoId)
        _Partecipante = CType(_Singoloevento.GetPartecipanteByPettorale(_Pettorale), Partecipante_gara)
    End Sub

    ''' <summary>
    ''' Uses the given participant and race ID with no event index or round. Pettorale_Atleta and
    ''' TitoloTurno are not stored, and the bib comes from the participant.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione, Pettorale_Atleta As String, p As Partecipante_gara, pGaraID As String, TitoloTurno As String)
        MyBase.New(pManifestazione)

        _EventoId = Nothing
        _Singoloevento = Nothing

        _Pettorale = p.IdentificativoGara
        _Gara = pManifestazione.getgara(pGaraID)
        _Partecipante = p
    End Sub

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim Rit As Integer = 0
        Dim Lng As New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        ' The base result is 1; the Lancio and Alto subclasses return their own counts instead.
        Rit = 1

        If _Singoloevento IsNot Nothing Then
            _ResultsData.Add("@@TURNO.", New SubstDataElement(_Singoloevento.Descrizione))
        End If

        If _Gara IsNot Nothing Then
            _ResultsData.Add("@@GARA.", New SubstDataElement(_Gara.Intestazione))
            If _Singoloevento IsNot Nothing Then
                _ResultsData.Add("@@GARATURNO.", New SubstDataElement(_Gara.Intestazione & " - " & _Singoloevento.Descrizione))
            Else
                _ResultsData.Add("@@GARATURNO.", New SubstDataElement(_Gara.Intestazione))
            End If
            _ResultsData.Add("@@CODICE.", New SubstDataElement(_Gara.Codice))
            _ResultsData.Add("@@V.", New SubstDataElement(_Gara.Vento))
            ' A relay uses its description as the name and its society as the participant, with
            ' @@SD. blank. Otherwise the participant must be an Atleta_Gara, and names go through
            ' the default name format.
            If _Gara.TipoGaraE = Gara.TipoGaraEnum.staffetta Then
                _ResultsData.Add("@@INOME_COGNOME.", New SubstDataElement(CType(_Partecipante, Partecipante).Descrizione))
                _ResultsData.Add("@@CNOME_COGNOME.", New SubstDataElement(CType(_Partecipante, Partecipante).Descrizione))
                _ResultsData.Add("@@PARTEC.", New SubstDataElement(CType(_Partecipante, Partecipante).SocDescrizione))
                _ResultsData.Add("@@SD.", New SubstDataElement(""))
            Else
                _ResultsData.Add("@@INOME_COGNOME.", New SubstDataElement(DisplayDataManager.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).InizialiNome_Cognome)))
                _ResultsData.Add("@@CNOME_COGNOME.", New SubstDataElement(DisplayDataManager.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nome_Cognome)))
                _ResultsData.Add("@@PARTEC.", New SubstDataElement(DisplayDataManager.GetNCDefFmt(CType(_Partecipante, Atleta_Gara).Nominativo_Setting)))
                _ResultsData.Add("@@SD.", New SubstDataElement(CType(_Partecipante, Partecipante).SocDescrizione))
            End If
        Else
            ' Without a race, the name keys fall back to the description and society fields.
            _ResultsData.Add("@@INOME_COGNOME.", New SubstDataElement(CType(_Partecipante, Partecipante).Descrizione))
            _ResultsData.Add("@@CNOME_COGNOME.", New SubstDataElement(CType(_Partecipante, Partecipante).SocDescrizione))
            _ResultsData.Add("@@PARTEC.", New SubstDataElement(CType(_Partecipante, Partecipante).Descrizione))
            _ResultsData.Add("@@SD.", New SubstDataElement(CType(_Partecipante, Partecipante).SocDescrizione))
        End If
        _ResultsData.Add("@@IG.", New SubstDataElement(_Partecipante.identificativoGara))
        _ResultsData.Add("@@SQ.", New SubstDataElement(CType(_Partecipante, Partecipante).Squadra))
        _ResultsData.Add("@@BANDIERE.", New SubstDataElement(Get_ImgBandiere_FilePath(CType(_Partecipante, Partecipante).Squadra)))
        _ResultsData.Add("@@S.", New SubstDataElement(CType(_Partecipante, Partecipante).SocDescrizioneAbbreviata))
        _ResultsData.Add("@@SE.", New SubstDataElement(CType(_Partecipante, Partecipante).SocDescrizione))
        _ResultsData.Add("@@RG.", New SubstDataElement(CType(_Partecipante, Partecipante).SocCodRegione))
        Dim s_pb As String = ""
        Dim s_sb As String = ""
        Dim s_pbest As String = ""
        Dim s_sbest As String = ""
        s_pbest = _Partecipante.PersonalBest.Trim
        s_sbest = _Partecipante.SeasonBest.Trim
        ' The "PB:" and "SB:" labels are set only for a non-blank best, so the combined keys stay
        ' empty when there is no mark. Example: personal best "10.52" gives @@PB:. "PB:" and
        ' @@PBPBEST. "PB:10.52".
        If s_pbest <> "" Then
            s_pb = "PB:"
        End If
        If s_sbest <> "" Then
            s_sb = "SB:"
        End If
        _ResultsData.Add("@@PB:.", New SubstDataElement(s_pb))
        _ResultsData.Add("@@PBEST.", New SubstDataElement(s_pbest))
        _ResultsData.Add("@@SB:.", New SubstDataElement(s_sb))
        _ResultsData.Add("@@SBEST.", New SubstDataElement(s_sbest))
        _ResultsData.Add("@@PBPBEST.", New SubstDataElement(s_pb & s_pbest))
        _ResultsData.Add("@@SBSBEST.", New SubstDataElement(s_sb & s_sbest))
        Return Rit
    End Function

End Class

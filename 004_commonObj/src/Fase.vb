' Models one phase of a competition, built from the phase settings in Parametri_Gara at position
' Fase_id - 1. The constructor copies the phase's type, date, time, description and lane flag,
' then populate_SingoliEventi fills a 1-based array with one event object per planned event,
' choosing the event class from the competition type. Partecipanti flattens the participants of
' every event into a fresh list. The GetPartecipanti_* functions sort that list in place with a
' Partecipante_Sort mode, and the podium function then trims the ranking.
Imports System.Data.OleDb
Imports commonDB

Public Class Fase
    ''' <summary>
    ''' Passed to every event created in populate_SingoliEventi and used by
    ''' GetPartecipanti_Classifica to look up the competition, so it must be assigned before either
    ''' runs.
    ''' </summary>
    Private _Manifestazione As Manifestazione

    Private _CodiceGara As String
    Private _FaseId As String
    Private _Data As String
    Private _Ora As String
    Private _Descrizione As String

    ''' <summary>
    ''' Sized by ReDim to NumeroEventi + 1 slots; slot 0 is never filled and events sit in slots 1
    ''' to NumeroEventi, matching their EventoId.
    ''' </summary>
    Private _SingoliEventi() As SingoloEvento
    Private _TipoFaseE As SingoloEvento.TipoFaseEnum

    Private _IsCorsiaRequired As Boolean


    ''' <summary>
    ''' indica la gestione delle corsie
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property isCorsiaRequired() As Boolean
        Get
            Return _IsCorsiaRequired
        End Get

    End Property


    Public ReadOnly Property TipoFaseE() As SingoloEvento.TipoFaseEnum
        Get
            Return _TipoFaseE
        End Get

    End Property

    ''' <summary>
    ''' One-letter phase code; several types share a letter (Semifinale and Serie give "S", Finale
    ''' and FinaleConsolazione give "F", Quarti and Qualificazioni give "Q"), so the letter cannot
    ''' be mapped back to a single type, and any other type gives "".
    ''' </summary>
    Public ReadOnly Property TipoFase() As String
        Get
            Select Case TipoFaseE
                Case SingoloEvento.TipoFaseEnum.Batteria
                    Return "B"
                Case SingoloEvento.TipoFaseEnum.Sedicesimi
                    Return "E"
                Case SingoloEvento.TipoFaseEnum.Quarti
                    Return "Q"
                Case SingoloEvento.TipoFaseEnum.Semifinale
                    Return "S"
                Case SingoloEvento.TipoFaseEnum.Finale
                    Return "F"
                Case SingoloEvento.TipoFaseEnum.Serie
                    Return "S"
                Case SingoloEvento.TipoFaseEnum.FinaleConsolazione
                    Return "F"
                Case SingoloEvento.TipoFaseEnum.Qualificazioni
                    Return "Q"
                Case Else
                    Return ""

            End Select
        End Get

    End Property


    ''' <summary>
    ''' ritorna tutte le persone iscritte alla fase
    ''' </summary>
    ''' <value></value>
    ''' <returns>list of <type>Partecipante_gara</type></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Partecipanti() As List(Of Partecipante_gara)
        Get
            Dim s As SingoloEvento
            Dim outList As New List(Of Partecipante_gara)

            ' Starts at 1 because slot 0 is never assigned; empty slots are skipped, so
            ' participants come out event by event in slot order. The array must have been created
            ' by populate_SingoliEventi, or Length fails on Nothing.
            For idx As Integer = 1 To (_SingoliEventi.Length - 1)
                s = _SingoliEventi(idx)
                If s Is Nothing Then Continue For
                For Each p As Partecipante_gara In s.Partecipanti
                    outList.Add(p)
                Next
            Next

            Return outList
        End Get
    End Property


    ''' <summary>
    ''' ritorna tutte i partecipanti nell'ordine di presentazione: Se la gara prevede Serie consecutive allora prima si legge una serie e poi la sucessiva. 
    ''' Se la gara è una batteria si legge con la cadenza delle corsie prendendo un solo atleta per gruppo
    ''' </summary>
    ''' <returns>list of <type>Partecipante_Gara</type></returns>
    ''' <remarks></remarks>
    Public Function GetPartecipanti_Presentazione() As List(Of Partecipante_gara)
        Dim partlist As List(Of Partecipante_gara)
        ' Partecipanti builds a new list on each call, so sorting it here does not reorder the
        ' lists held by the events.
        partlist = Me.Partecipanti
        partlist.Sort(New Partecipante_Sort(Partecipante_Sort.sort_enum.Start))
        Return partlist
    End Function

    ''' <summary>
    ''' ritorna tutte i partecipanti nell'ordine di risultato: in pratica B2,B1,B3   funzione principalmente usata per Batterie
    ''' </summary>
    ''' <returns>list of <type>Partecipante_Gara</type></returns>
    ''' <remarks></remarks>
    Public Function GetPartecipanti_Risultati(ByVal IsAscending As Boolean) As List(Of Partecipante_gara)
        Dim partlist As List(Of Partecipante_gara)
        partlist = Me.Partecipanti
        ' True sorts with the Batteria mode, False with Batteria_reversed; both orders come from
        ' Partecipante_Sort.
        If IsAscending = True Then
            partlist.Sort(New Partecipante_Sort(Partecipante_Sort.sort_enum.Batteria))
        Else
            partlist.Sort(New Partecipante_Sort(Partecipante_Sort.sort_enum.Batteria_reversed))
        End If

        Return partlist
    End Function

    ''' <summary>
    ''' titorna tutte i partecipanti nell'ordine di classifica: In pratica tutti gli U23 poi tutti gli Junior, poi tutti gli Assoluti
    ''' Funzione rilevante specialmente per le fasi Finali Consolazione o Ripescaggio
    ''' </summary>
    ''' <returns>list of <type>Partecipante_Gara</type></returns>
    ''' <remarks></remarks>
    Public Function GetPartecipanti_Classifica() As List(Of Partecipante_gara)
        Dim partlist As List(Of Partecipante_gara)

        partlist = Me.Partecipanti
        ' The competition is found through this phase's CodiceGara; a running competition (Corsa)
        ' uses the ClassificaCorsa order, every other type uses Classifica.
        If _Manifestazione.getgara(CodiceGara).TipoGaraE = Gara.TipoGaraEnum.Corsa Then

            partlist.Sort(New Partecipante_Sort(Partecipante_Sort.sort_enum.ClassificaCorsa))
        Else
            partlist.Sort(New Partecipante_Sort(Partecipante_Sort.sort_enum.Classifica))

        End If
        Return partlist
    End Function

    ''' <summary>
    ''' titorna tutte i partecipanti nell'ordine di classifica: In pratica tutti gli U23 poi tutti gli Junior, poi tutti gli Assoluti
    ''' Funzione rilevante specialmente per le fasi Finali Consolazione o Ripescaggio
    ''' </summary>
    ''' <returns>list of <type>Partecipante_Gara</type></returns>
    ''' <remarks>questa funzione mette in testa i finalisti e poi gli altri</remarks>
    Public Function GetPartecipanti_ClassificaF() As List(Of Partecipante_gara)
        Dim partlist As List(Of Partecipante_gara)
        partlist = Me.Partecipanti
        partlist.Sort(New Partecipante_Sort(Partecipante_Sort.sort_enum.ClassificaF))

        Return partlist
    End Function


    Public Function GetPartecipanti_ClassificaF_Podio(ByVal pNumPremiati As Integer) As List(Of Partecipante_gara)
        Dim outList As New List(Of Partecipante_gara)
        Dim partlist As List(Of Partecipante_gara)
        ' Depends on the ClassificaF order placing ranked participants first in ascending rank,
        ' because the loop below stops at the first rank above the limit.
        partlist = GetPartecipanti_ClassificaF()

        For Each p As Partecipante_gara In partlist
            ' A blank rank is skipped without ending the loop. A non-numeric rank makes
            ' Integer.Parse throw; surrounding spaces are accepted. Example: limit 3 and ranks
            ' "1", "2", "3", "4" keep the first three and stop at "4".
            If p.Classificaf.Trim() <> "" Then
                If Integer.Parse(p.Classificaf) <= pNumPremiati Then
                    outList.Add(p)
                Else
                    Exit For
                End If
            End If
        Next
        Return outList
    End Function




    Public ReadOnly Property CodiceGara() As String
        Get
            Return _CodiceGara
        End Get
    End Property

    Public ReadOnly Property Data() As String
        Get
            Return _Data
        End Get
    End Property


    Public ReadOnly Property FaseId() As String
        Get
            Return _FaseId
        End Get
    End Property


    Public ReadOnly Property Ora() As String
        Get
            Return _Ora
        End Get
    End Property


    Public ReadOnly Property Descrizione() As String
        Get
            Return _Descrizione
        End Get
    End Property


    Public ReadOnly Property SingoliEventi() As SingoloEvento()
        Get
            Return _SingoliEventi
        End Get
    End Property

    ''' <summary>
    ''' Reads a one-character lane flag at a fixed position of bff: zero-based index 17 for series,
    ''' 18 otherwise. A string too short for that position counts as "N", only an uppercase "S"
    ''' gives True, and non-running competitions always give False.
    ''' </summary>
    Private Function GetIsCorsiaREquiredFlag(ByVal bff As String, ByVal isSerie As Boolean, ByVal isCorsa As Boolean) As Boolean

        If isCorsa Then
            Dim cf As String = "N"
            If isSerie Then
                If bff.Length > 17 Then
                    cf = bff.Substring(17, 1)
                End If

            Else
                If bff.Length > 18 Then
                    cf = bff.Substring(18, 1)
                End If

            End If
            If cf = "S" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function


    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pg As Parametri_Gara, ByVal Fase_id As Integer)

        Dim idx As Integer
        ' Fase_id is 1-based; idx is its zero-based position in ParametriFasi.
        idx = Fase_id - 1
        _Manifestazione = pManifestazione
        _TipoFaseE = pg.ParametriFasi(idx).TipoFaseE

        ' For the final of Alto, lungo, peso and disco the actual date and time are used; every
        ' other phase and type uses the planned ones.
        If (_TipoFaseE = SingoloEvento.TipoFaseEnum.Finale) And (pg.TipoGaraE = Gara.TipoGaraEnum.Alto Or pg.TipoGaraE = Gara.TipoGaraEnum.lungo Or pg.TipoGaraE = Gara.TipoGaraEnum.peso Or pg.TipoGaraE = Gara.TipoGaraEnum.disco) Then
            _Data = pg.ParametriFasi(idx).DataeOraEffettiva.Data
            _Ora = pg.ParametriFasi(idx).DataeOraEffettiva.Ora
        Else
            _Data = pg.ParametriFasi(idx).DataeOraPianificata.Data
            _Ora = pg.ParametriFasi(idx).DataeOraPianificata.Ora
        End If
        _CodiceGara = pg.codiceGara
        _Descrizione = pg.ParametriFasi(idx).Descrizione
        ' Stores the zero-based index as text, while populate_SingoliEventi gives the events the
        ' 1-based Fase_id. Example: Fase_id 2 gives FaseId "1" here and "2" on each event;
        ' RiepilogoPrestazioni uses the zero-based value.
        _FaseId = idx.ToString.Trim()
        _IsCorsiaRequired = pg.ParametriFasi(idx).isCorsiaRequired
        ' Runs last, after _Manifestazione is set, because every event it creates receives that
        ' reference.
        populate_SingoliEventi(pg, Fase_id)
    End Sub


    Private Sub populate_SingoliEventi(ByVal pg As Parametri_Gara, ByVal Fase_Id As Integer)
        Try
            Dim idx As Integer
            idx = Fase_Id - 1
            Dim FaseId As String
            Dim EventoId As String
            Dim Descrizione As String
            Dim NumeroEventi As Integer

            FaseId = CStr(Fase_Id)

            NumeroEventi = pg.ParametriFasi(idx).NumeroEventi
            ' Slots 0 to NumeroEventi; with zero events only the unused slot 0 exists and
            ' Partecipanti returns an empty list.
            ReDim Me._SingoliEventi(NumeroEventi)
            Dim k As Integer

            Dim d As New Dizionario(pg.DefLanguage)
            k = 0
            ' i is the slot number and EventoId; k is the matching zero-based index into
            ' ParametriEventi, always i - 1.
            For i As Integer = 1 To NumeroEventi
                EventoId = CStr(i)
                Descrizione = pg.ParametriFasi(idx).ParametriEventi(k).Descrizione
                ' A phase with a single event gets the dictionary's wording instead of a "Serie…"
                ' description (case-sensitive match); a single event whose description starts with
                ' "FINAL" in any case gets the dictionary's final wording.
                If i = 1 And Descrizione.StartsWith("Serie") And NumeroEventi = 1 Then
                    Descrizione = d.SerieUnica
                End If
                If Descrizione.ToUpper.StartsWith("FINAL") And NumeroEventi = 1 Then
                    Descrizione = d.Finale
                End If
                ' lungo, disco and peso share SingoloEventoLancio, the only class given
                ' Formato_Nominativo; any type not listed leaves the slot Nothing, which
                ' Partecipanti skips.
                Select Case pg.TipoGaraE
                    Case Gara.TipoGaraEnum.Corsa
                        Me._SingoliEventi(i) = New SingoloEventoCorsa(_Manifestazione, pg.ParametriFasi(idx).ParametriEventi(k).DataeOraPianificata.Data, pg.ParametriFasi(idx).ParametriEventi(k).DataeOraPianificata.Ora, Descrizione, pg.codiceGara, EventoId, FaseId, pg.ParametriFasi(idx).TipoFaseE)
                    Case Gara.TipoGaraEnum.Staffetta
                        Me._SingoliEventi(i) = New SingoloEventoStaffetta(_Manifestazione, pg.ParametriFasi(idx).ParametriEventi(k).DataeOraPianificata.Data, pg.ParametriFasi(idx).ParametriEventi(k).DataeOraPianificata.Ora, Descrizione, pg.codiceGara, EventoId, FaseId, pg.ParametriFasi(idx).TipoFaseE)
                    Case Gara.TipoGaraEnum.Alto
                        Me._SingoliEventi(i) = New SingoloEventoAlto(_Manifestazione, pg.ParametriFasi(idx).ParametriEventi(k).DataeOraPianificata.Data, pg.ParametriFasi(idx).ParametriEventi(k).DataeOraPianificata.Ora, Descrizione, pg.codiceGara, EventoId, FaseId, pg.ParametriFasi(idx).TipoFaseE)
                    Case Gara.TipoGaraEnum.lungo, Gara.TipoGaraEnum.disco, Gara.TipoGaraEnum.peso

                        Me._SingoliEventi(i) = New SingoloEventoLancio(_Manifestazione, pg.ParametriFasi(idx).ParametriEventi(k).DataeOraPianificata.Data, pg.ParametriFasi(idx).ParametriEventi(k).DataeOraPianificata.Ora, Descrizione, pg.codiceGara, EventoId, FaseId, pg.ParametriFasi(idx).TipoFaseE, pg.Formato_Nominativo)
                End Select
                k = k + 1
            Next i

        Catch ex As Exception
            ' Any error shows a message box and is swallowed, so the object is still built with
            ' whatever slots were filled before the failure.
            MsgBox(ex.Message)

        End Try
    End Sub


    ''' <summary>
    ''' Forwards this phase's competition code and zero-based FaseId, so an override of the
    ''' two-argument version also changes this one.
    ''' </summary>
    Public Overridable Function RiepilogoPrestazioni() As List(Of Partecipante_gara)
        Return RiepilogoPrestazioni(_CodiceGara, _FaseId)
    End Function

    ''' <summary>
    ''' The base version ignores its arguments and returns a new empty list.
    ''' </summary>
    Public Overridable Function RiepilogoPrestazioni(ByVal garaid As String, ByVal faseid As String) As List(Of Partecipante_gara)
        Return New List(Of Partecipante_gara)
    End Function

End Class

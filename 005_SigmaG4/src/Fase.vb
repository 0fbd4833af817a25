''' <summary>
''' Holds one phase of a competition and the numbered events it contains, built by the constructor
''' from a fixed-width text buffer. The constructor reads an event count and shared fields from the
''' buffer. It fills one event object per slot, choosing the event class from the race type, and
''' picks buffer offsets by the two flags and the phase type. The participant methods collect the
''' participants of every event into a new list and sort it for presentation, results or rankings.
''' The podium method builds on the final-ranking sort and keeps only the top places.
''' </summary>
Public Class Fase
    Private _Manifestazione As Manifestazione
    Private _CodiceGara As String
    Private _FaseId As String
    Private _Data As String
    Private _Ora As String
    Private _Descrizione As String
    ''' <summary>
    ''' Slot 0 is never filled; events sit at indices 1 to count, so every loop over this array
    ''' starts at 1.
    ''' </summary>
    Private _SingoliEventi() As SingoloEvento
    Private _TipoFaseE As SingoloEvento.TipoFaseEnum
    Public ReadOnly Property TipoFaseE As SingoloEvento.TipoFaseEnum
        Get
            Return _TipoFaseE
        End Get
    End Property
    ''' <summary>
    ''' Maps the phase type to a one-letter code; single-series and direct variants share the letter
    ''' of their base type (SerieUnica gives "S", FinaleDiretta "F"), and an unlisted value gives
    ''' "".
    ''' </summary>
    Public ReadOnly Property TipoFase As String
        Get
            Select Case TipoFaseE
                Case SingoloEvento.TipoFaseEnum.Batterie
                    Return "B"
                Case SingoloEvento.TipoFaseEnum.Eliminatorie
                    Return "E"
                Case SingoloEvento.TipoFaseEnum.Qualificazioni
                    Return "Q"
                Case SingoloEvento.TipoFaseEnum.Serie
                    Return "S"
                Case SingoloEvento.TipoFaseEnum.Finale
                    Return "F"
                Case SingoloEvento.TipoFaseEnum.SerieUnica
                    Return "S"
                Case SingoloEvento.TipoFaseEnum.FinaleDiretta
                    Return "F"
                Case SingoloEvento.TipoFaseEnum.QualificazioniDirette
                    Return "Q"
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    Public ReadOnly Property Partecipanti As List(Of Partecipante_gara)
        Get
            Dim lstPartecipanti As New List(Of Partecipante_gara)

            ' Starts at 1 to skip the unused slot 0; a phase with no events (array length 1)
            ' yields an empty list.
            For i As Integer = 1 To Me.SingoliEventi.Length - 1
                For Each p As Partecipante_gara In Me.SingoliEventi(i).Partecipanti
                    lstPartecipanti.Add(p)
                Next
            Next

            Return lstPartecipanti

        End Get
    End Property
    ''' <summary>
    ''' Each call gets a fresh list from Partecipanti, so sorting reorders only that list and not
    ''' the participant lists held by the events.
    ''' </summary>
    Public Function GetPartecipanti_Presentazione() As List(Of Partecipante_gara)
        Dim lstPartecipanti As List(Of Partecipante_gara) = Me.Partecipanti

        lstPartecipanti.Sort(New Partecipante_Sort(Partecipante_Sort.SortMode.Partecipante_Corsia))
        Return lstPartecipanti
    End Function
    ''' <summary>
    ''' IsAscending chooses between the ascending and descending result sort modes.
    ''' </summary>
    Public Function GetPartecipanti_Risultati(ByVal IsAscending As Boolean) As List(Of Partecipante_gara)
        Dim lstPartecipanti As List(Of Partecipante_gara) = Me.Partecipanti

        If IsAscending Then
            lstPartecipanti.Sort(New Partecipante_Sort(Partecipante_Sort.SortMode.Partecipante_Risultato))
        Else
            lstPartecipanti.Sort(New Partecipante_Sort(Partecipante_Sort.SortMode.Partecipante_RisultatoDsc))
        End If
        Return lstPartecipanti
    End Function
    Public Function GetPartecipanti_Classifica() As List(Of Partecipante_gara)
        Dim lstPartecipanti As List(Of Partecipante_gara) = Me.Partecipanti

        ' Looks up the phase's race through the competition by CodiceGara; a race whose TipoGara
        ' is "1" uses a separate ranking sort mode.
        If _Manifestazione.getgara(CodiceGara).TipoGara = "1" Then
            lstPartecipanti.Sort(New Partecipante_Sort(Partecipante_Sort.SortMode.Partecipante_Classifica_Corsa_Paralimpica))
        Else
            lstPartecipanti.Sort(New Partecipante_Sort(Partecipante_Sort.SortMode.Partecipante_Classifica))
        End If

        Return lstPartecipanti
    End Function
    Public Function GetPartecipanti_ClassificaF() As List(Of Partecipante_gara)
        Dim lstPartecipanti As List(Of Partecipante_gara) = Me.Partecipanti

        lstPartecipanti.Sort(New Partecipante_Sort(Partecipante_Sort.SortMode.Partecipante_Classificaf))
        Return lstPartecipanti
    End Function

    ''' <summary>
    ''' Depends on the final-ranking sort putting lower place numbers first, because the loop stops
    ''' at the first ranked participant beyond pNumPremiati. With places 1, 2, 3, 4 and pNumPremiati
    ''' = 3, it returns the first three.
    ''' </summary>
    Public Function GetPartecipanti_ClassificaF_Podio(ByVal pNumPremiati As Integer) As List(Of Partecipante_gara)
        Dim lstPartecipanti As New List(Of Partecipante_gara)
        Dim lstPodio As List(Of Partecipante_gara) = GetPartecipanti_ClassificaF()

        For Each p As Partecipante_gara In lstPodio
            ' Participants with a blank final place are skipped rather than ending the loop; a
            ' non-blank value that is not numeric makes Integer.Parse throw.
            If p.Classificaf.Trim <> "" Then
                If Integer.Parse(p.Classificaf) <= pNumPremiati Then
                    lstPartecipanti.Add(p)
                Else
                    Exit For
                End If
            End If
        Next


        Return lstPartecipanti
    End Function

    Public ReadOnly Property CodiceGara As String
        Get
            Return _CodiceGara
        End Get
    End Property
    Public ReadOnly Property Data As String
        Get
            Return _Data
        End Get
    End Property
    Public ReadOnly Property FaseId As String
        Get
            Return _FaseId
        End Get
    End Property
    Public ReadOnly Property Ora As String
        Get
            Return _Ora
        End Get
    End Property
    Public ReadOnly Property Descrizione As String
        Get
            Return _Descrizione
        End Get
    End Property
    Public ReadOnly Property SingoliEventi As SingoloEvento()
        Get
            Return _SingoliEventi
        End Get
    End Property
    ''' <summary>
    ''' BffToDecode is a fixed-width record read by character offsets. Characters 0-9 and 10-14 are
    ''' passed to every event, and a two-digit event count sits at 15-16, or at 16-17 for the
    ''' non-IsTipoS running case. IsTipoS and IsCorsa choose the branch, and TipoGaraE chooses the
    ''' event class.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pFaseId As String, ByVal IsTipoS As Boolean, ByVal IsCorsa As Boolean, ByVal BffToDecode As String, ByVal pDescrizione As String, ByVal pdata As String, ByVal pOra As String, ByVal Tipo As SingoloEvento.TipoFaseEnum, ByVal pCodiceGara As String, ByVal TipoGaraE As Gara.TipoGaraEnum)
        Dim i As Integer = 0
        Dim numeventi As Integer
        ' The dictionary is used only to supply the localized single-series label applied after
        ' the events are built.
        Dim D As New Dizionario(My.Settings.DefaultLanguage)

        _Manifestazione = pManifestazione
        _CodiceGara = pCodiceGara
        _FaseId = pFaseId
        _Data = pdata
        _Ora = pOra
        _Descrizione = pDescrizione
        _TipoFaseE = Tipo
        ' Starts with a single empty slot, so the phase has no events if a branch never resizes
        ' the array or fails before doing so.
        ReDim _SingoliEventi(0)

        Try
            If IsTipoS = True Then
                If IsCorsa = True Then
                    ' Characters 15-16 hold the count. For "03", numeventi is 3, the array is
                    ' sized to indices 0..3, and the events are described as pDescrizione followed
                    ' by "1", "2" and "3".
                    numeventi = Integer.Parse(BffToDecode.Substring(15, 2))
                    ReDim _SingoliEventi(numeventi)
                    For i = 1 To numeventi
                        Select Case TipoGaraE
                            Case Gara.TipoGaraEnum.Corsa, Gara.TipoGaraEnum.Marcia, Gara.TipoGaraEnum.Siepi, Gara.TipoGaraEnum.PaniereMisure
                                ' Every event receives the same two buffer fields; only its
                                ' description suffix and its number (i as text) differ, and its
                                ' phase type is fixed to Serie.
                                Me.SingoliEventi(i) = New SingoloEventoCorsa(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                            Case Gara.TipoGaraEnum.Staffetta
                                Me.SingoliEventi(i) = New SingoloEventoStaffetta(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                            Case Else
                                Me.SingoliEventi(i) = New SingoloEventoCorsa(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                        End Select
                    Next
                Else
                    numeventi = Integer.Parse(BffToDecode.Substring(15, 2))
                    ReDim _SingoliEventi(numeventi)
                    For i = 1 To numeventi
                        Select Case TipoGaraE
                            Case Gara.TipoGaraEnum.Alto
                                Me.SingoliEventi(i) = New SingoloEventoAlto(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                            Case Gara.TipoGaraEnum.Lungo, Gara.TipoGaraEnum.Peso, Gara.TipoGaraEnum.Giavellotto, Gara.TipoGaraEnum.Martello, Gara.TipoGaraEnum.Disco, Gara.TipoGaraEnum.JabMattoneSottile, Gara.TipoGaraEnum.JabMattoneGrosso, Gara.TipoGaraEnum.JabGiava600, Gara.TipoGaraEnum.JabGiava800, Gara.TipoGaraEnum.JabGiava400
                                Me.SingoliEventi(i) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                            Case Else
                                Me.SingoliEventi(i) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                        End Select
                    Next
                End If
            Else
                ' Without IsTipoS, running events read their count at 16-17, one character later
                ' than the other branches.
                If IsCorsa = True Then
                    ' A blank buffer leaves the array at one slot, so the phase has no events
                    ' instead of failing on Substring.
                    If BffToDecode.Trim <> "" Then
                        numeventi = Integer.Parse(BffToDecode.Substring(16, 2))
                        ReDim _SingoliEventi(numeventi)
                        For i = 1 To numeventi
                            Select Case TipoGaraE
                                Case Gara.TipoGaraEnum.Corsa, Gara.TipoGaraEnum.Marcia, Gara.TipoGaraEnum.Siepi, Gara.TipoGaraEnum.PaniereMisure
                                    Me.SingoliEventi(i) = New SingoloEventoCorsa(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                                Case Gara.TipoGaraEnum.Staffetta
                                    Me.SingoliEventi(i) = New SingoloEventoStaffetta(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                                Case Else
                                    Me.SingoliEventi(i) = New SingoloEventoCorsa(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                            End Select
                        Next
                    End If
                Else
                    ' Field events in a non-final phase become qualification groups named
                    ' "Qualificazioni n". A Finale phase instead gets exactly one event.
                    If Tipo <> SingoloEvento.TipoFaseEnum.Finale Then
                        numeventi = Integer.Parse(BffToDecode.Substring(15, 2))
                        ReDim _SingoliEventi(numeventi)
                        For i = 1 To numeventi
                            Select Case TipoGaraE
                                Case Gara.TipoGaraEnum.Alto
                                    Me.SingoliEventi(i) = New SingoloEventoAlto(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), "Qualificazioni " & i.ToString, SingoloEvento.TipoFaseEnum.Qualificazioni, pCodiceGara, i.ToString, pFaseId)
                                Case Gara.TipoGaraEnum.Lungo, Gara.TipoGaraEnum.Peso, Gara.TipoGaraEnum.Giavellotto, Gara.TipoGaraEnum.Martello, Gara.TipoGaraEnum.Disco, Gara.TipoGaraEnum.JabGiava600, Gara.TipoGaraEnum.JabGiava800, Gara.TipoGaraEnum.JabGiava400, Gara.TipoGaraEnum.JabMattoneSottile, Gara.TipoGaraEnum.JabMattoneGrosso
                                    Me.SingoliEventi(i) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), "Qualificazioni " & i.ToString, SingoloEvento.TipoFaseEnum.Qualificazioni, pCodiceGara, i.ToString, pFaseId)
                                Case Else
                                    Me.SingoliEventi(i) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), "Qualificazioni " & i.ToString, SingoloEvento.TipoFaseEnum.Qualificazioni, pCodiceGara, i.ToString, pFaseId)
                            End Select
                        Next
                    Else
                        numeventi = 1
                        ' Grows the array to indices 0..1 so the single final event sits at slot
                        ' 1, like the other branches.
                        ReDim Preserve _SingoliEventi(numeventi)
                        Select Case TipoGaraE
                            Case Gara.TipoGaraEnum.Alto
                                ' High-jump and throw finals take their two fields from offsets
                                ' 33-42 and 43-47 instead of 0-9 and 10-14.
                                Me.SingoliEventi(numeventi) = New SingoloEventoAlto(_Manifestazione, BffToDecode.Substring(33, 10), BffToDecode.Substring(43, 5), "Finale", SingoloEvento.TipoFaseEnum.Finale, pCodiceGara, "1", pFaseId)
                            Case Gara.TipoGaraEnum.Lungo, Gara.TipoGaraEnum.Peso, Gara.TipoGaraEnum.Giavellotto, Gara.TipoGaraEnum.Martello, Gara.TipoGaraEnum.Disco, Gara.TipoGaraEnum.JabGiava600, Gara.TipoGaraEnum.JabGiava800, Gara.TipoGaraEnum.JabGiava400, Gara.TipoGaraEnum.JabMattoneSottile, Gara.TipoGaraEnum.JabMattoneGrosso
                                Me.SingoliEventi(numeventi) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(33, 10), BffToDecode.Substring(43, 5), "Finale", SingoloEvento.TipoFaseEnum.Finale, pCodiceGara, "1", pFaseId)
                            ' Any other race type in a Finale phase gets a qualification event
                            ' built from offsets 0 and 10.
                            Case Else
                                Me.SingoliEventi(numeventi) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), "Qualificazioni", SingoloEvento.TipoFaseEnum.Qualificazioni, pCodiceGara, "1", pFaseId)
                        End Select
                    End If
                End If
            End If
            ' A phase with exactly one event (array length 2) whose description ends in "1", under
            ' a description starting with "Serie", is renamed to the dictionary's single-series
            ' label. For example, "Serie 1" alone becomes that label.
            If (SingoliEventi.Length = 2) AndAlso SingoliEventi(1).Descrizione.EndsWith("1") AndAlso (pDescrizione.StartsWith("Serie") = True) Then
                SingoliEventi(1).Descrizione = D.SerieUnica
            End If
            ' Any phase description starting with "FINAL", in any case, replaces the first event's
            ' description. This runs after the single-series rename, so it wins when both apply.
            If pDescrizione.ToUpper.StartsWith("FINAL") Then
                If SingoliEventi.Length > 1 Then
                    SingoliEventi(1).Descrizione = pDescrizione
                End If
            End If
        Catch ex As Exception
            ' The error is shown to the user and construction continues, so the object is still
            ' created with whatever events were built.
            MsgBox(ex.ToString)
            ' Keep only the events filled before the error, so no empty slot is read later.
            Dim nFilled As Integer = 0
            ' Counts contiguous filled slots from index 1. With three events expected and the
            ' second constructor throwing, nFilled stops at 1 and the array shrinks to indices
            ' 0..1.
            Do While nFilled + 1 < _SingoliEventi.Length AndAlso _SingoliEventi(nFilled + 1) IsNot Nothing
                nFilled += 1
            Loop
            ReDim Preserve _SingoliEventi(nFilled)
        End Try



    End Sub


    ''' <summary>
    ''' Forwards this phase's own race and phase ids to the overload.
    ''' </summary>
    Public Overridable Function RiepilogoPrestazioni() As List(Of Partecipante_gara)
        Return RiepilogoPrestazioni(_CodiceGara, _FaseId)
    End Function
    ''' <summary>
    ''' The base version ignores its arguments and returns an empty list; derived classes can
    ''' override it to supply real data.
    ''' </summary>
    Public Overridable Function RiepilogoPrestazioni(ByVal garaid As String, ByVal faseid As String) As List(Of Partecipante_gara)
        Dim lpartecipanti As New List(Of Partecipante_gara)
        Return lpartecipanti
    End Function
End Class

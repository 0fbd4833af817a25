' Models one phase of a competition and builds its individual events from a fixed-width text
' buffer passed to the constructor. The constructor reads an event count from the buffer, then
' fills a 1-based array with running, relay, high-jump or throw events, chosen by whether the
' phase is a series or a final and by the competition type; slot 0 is never filled. Participant
' lists are gathered fresh from those events on each read and then sorted with a Partecipante_Sort
' ordering for presentation, results or standings. The corsia flag and the phase kind are fixed
' once at construction.
Imports System.Collections.Generic
Public Class Fase
    Private _Manifestazione As Manifestazione
    Private _CodiceGara As String
    Private _FaseId As String
    Private _Data As String
    Private _Ora As String
    Private _Descrizione As String
    ''' <summary>
    ''' The array is 1-based, so element 0 stays Nothing. Slots left unset after a constructor
    ''' failure also stay Nothing, and Partecipanti skips both.
    ''' </summary>
    Private _SingoliEventi() As SingoloEvento
    Private _TipoFaseE As SingoloEvento.TipoFaseEnum
    ''' <summary>
    ''' Computed once in the constructor from the buffer by GetIsCorsiaREquiredFlag.
    ''' </summary>
    Private _IsCorsiaRequired As Boolean

    Public ReadOnly Property isCorsiaRequired() As Boolean
        Get
            Return (_IsCorsiaRequired)
        End Get
    End Property


    Public ReadOnly Property TipoFaseE() As SingoloEvento.TipoFaseEnum
        Get
            Return _TipoFaseE
        End Get
    End Property

    ''' <summary>
    ''' Several kinds share a letter: Semifinale and Serie give S, Finale and FinaleConsolazione
    ''' give F, and Quarti and Qualificazioni give Q. Any other value gives an empty string, so the
    ''' letter alone cannot recover the enum value.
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
    ''' Built anew on each read by concatenating the participants of events 1 onward in array order.
    ''' Sorting the returned list does not reorder the events' own collections, though the items are
    ''' the same objects.
    ''' </summary>
    Public ReadOnly Property Partecipanti() As List(Of Partecipante_gara)
        Get
            Dim tot As New List(Of Partecipante_gara)

            Dim SingoloEvento As SingoloEvento
            Dim ipartecipante As Partecipante_gara

            ' Starting at 1 skips the unused slot 0. With no events the array has length 1, so the
            ' loop body never runs and an empty list is returned.
            For i As Integer = 1 To _SingoliEventi.Length - 1
                SingoloEvento = _SingoliEventi(i)
                If SingoloEvento Is Nothing Then Continue For
                For Each ipartecipante In SingoloEvento.Partecipanti
                    tot.Add(ipartecipante)
                Next
            Next

            Return tot

        End Get
    End Property
    ''' <summary>
    ''' Each Get method sorts its own new list from Partecipanti, so callers may reorder or trim the
    ''' result without affecting the events.
    ''' </summary>
    Public Function GetPartecipanti_Presentazione() As List(Of Partecipante_gara)
        Dim tot As List(Of Partecipante_gara) = Partecipanti
        tot.Sort(New Partecipante_Sort(Partecipante_Sort.Cartella.Presentazione))
        Return (tot)
    End Function
    Public Function GetPartecipanti_Risultati(IsAscending As Boolean) As List(Of Partecipante_gara)
        Dim tot As List(Of Partecipante_gara) = Partecipanti
        If IsAscending Then
            tot.Sort(New Partecipante_Sort(Partecipante_Sort.Cartella.Risultato))
        Else
            tot.Sort(New Partecipante_Sort(Partecipante_Sort.Cartella.RisultatoDesc))
        End If
        Return (tot)
    End Function
    Public Function GetPartecipanti_Classifica() As List(Of Partecipante_gara)
        Dim tot As List(Of Partecipante_gara) = Partecipanti
        ' Looks up the owning competition by _CodiceGara on every call. A TipoGara of "1" selects
        ' the Classifica11 ordering; any other value selects Classifica.
        If _Manifestazione.getgara(_CodiceGara).TipoGara = "1" Then
            tot.Sort(New Partecipante_Sort(Partecipante_Sort.Cartella.Classifica11))
        Else
            tot.Sort(New Partecipante_Sort(Partecipante_Sort.Cartella.Classifica))
        End If


        Return (tot)
    End Function
    Public Function GetPartecipanti_ClassificaF() As List(Of Partecipante_gara)
        Dim tot As List(Of Partecipante_gara) = Partecipanti
        tot.Sort(New Partecipante_Sort(Partecipante_Sort.Cartella.ClassificaE))
        Return (tot)
    End Function
    ''' <summary>
    ''' Returns the leading entries whose Classificaf rank is within pNumPremiati and skips entries
    ''' with blank ranks. For example, with a limit of 3 and sorted ranks 1, 2, 2, 4, 5, it returns
    ''' the first three and stops at 4. The early exit relies on the ClassificaE ordering putting
    ''' ranks in ascending order. A non-numeric rank makes Integer.Parse throw.
    ''' </summary>
    Public Function GetPartecipanti_ClassificaF_Podio(pNumPremiati As Integer) As List(Of Partecipante_gara)
        Dim retVal As New List(Of Partecipante_gara)
        Dim tot As List(Of Partecipante_gara) = GetPartecipanti_ClassificaF()
        For Each x As Partecipante_gara In tot
            If x.Classificaf.Trim <> "" Then
                If Integer.Parse(x.Classificaf) > pNumPremiati Then
                    Exit For
                End If
                retVal.Add(x)
            End If
        Next
        Return retVal
    End Function
    Public ReadOnly Property CodiceGara() As String
        Get
            Return _CodiceGara
        End Get
    End Property
    Public ReadOnly Property Data() As String
        Get
            Return (_Data)
        End Get
    End Property


    Public ReadOnly Property FaseId() As String
        Get
            Return (_FaseId)
        End Get
    End Property
    Public ReadOnly Property Ora() As String
        Get
            Return (_Ora)
        End Get
    End Property

    Public ReadOnly Property Descrizione() As String
        Get
            Return (_Descrizione)
        End Get
    End Property

    Public ReadOnly Property SingoliEventi() As SingoloEvento()
        Get
            Return (_SingoliEventi)
        End Get
    End Property

    ''' <summary>
    ''' Phases that are not running phases are never lane-bound. Otherwise the method reads one
    ''' buffer character, at index 17 for series and index 18 for final phases. Only "S" yields
    ''' True, and a buffer too short for that index counts as "N". For example, an 18-character
    ''' series buffer ending in S gives True.
    ''' </summary>
    Private Function GetIsCorsiaREquiredFlag(bff As String, isSerie As Boolean, isCorsa As Boolean) As Boolean
        If isCorsa = False Then Return (False)
        Dim corsiaFlag As String = "N"
        If isSerie Then
            If bff.Length > 17 Then corsiaFlag = bff.Substring(17, 1)
        Else
            If bff.Length > 18 Then corsiaFlag = bff.Substring(18, 1)
        End If
        If corsiaFlag = "S" Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' The fields are set before the Try block, so they keep their values even when decoding the
    ''' buffer fails.
    ''' </summary>
    Public Sub New(pManifestazione As Manifestazione, pFaseId As String, IsTipoS As Boolean, IsCorsa As Boolean, BffToDecode As String, pDescrizione As String, pdata As String, pOra As String, Tipo As SingoloEvento.TipoFaseEnum, pCodiceGara As String, TipoGaraE As Gara.TipoGaraEnum)
        Dim i As Integer = 0
        Dim NumSingoliEventi As Integer
        ' Supplies the localized labels for qualification, final and single-series event names, in
        ' the configured default language.
        Dim mydizionario As New commonObj.Dizionario(My.Settings.DefaultLanguage)

        _Manifestazione = pManifestazione
        _CodiceGara = pCodiceGara
        _FaseId = pFaseId
        _Data = pdata
        _Ora = pOra
        _Descrizione = pDescrizione
        _TipoFaseE = Tipo
        _IsCorsiaRequired = GetIsCorsiaREquiredFlag(BffToDecode, IsTipoS, IsCorsa)

        ' Starts with a single empty slot so the array is never Nothing, even when no branch below
        ' resizes it.
        ReDim _SingoliEventi(0)

        Try
            If IsTipoS Then
                If IsCorsa Then
                    ' Reads a two-digit event count at characters 15-16. For example, "03" resizes
                    ' the array to indices 0..3 and creates events 1, 2 and 3. Each is named
                    ' pDescrizione plus its number and receives buffer characters 0-9 and 10-14.
                    NumSingoliEventi = Integer.Parse(BffToDecode.Substring(15, 2))

                    ReDim _SingoliEventi(NumSingoliEventi)
                    For i = 1 To NumSingoliEventi
                        Select Case TipoGaraE
                            Case Gara.TipoGaraEnum.Corsa
                                ' Assigning through the SingoliEventi property writes into
                                ' _SingoliEventi, because the property returns the array itself.
                                SingoliEventi(i) = New SingoloEventoCorsa(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                            Case Gara.TipoGaraEnum.Staffetta
                                SingoliEventi(i) = New SingoloEventoStaffetta(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                            Case Else
                                SingoliEventi(i) = New SingoloEventoCorsa(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                        End Select
                    Next
                Else
                    ' For series of field events, high jump gets SingoloEventoAlto and every other
                    ' competition type gets SingoloEventoLancio.
                    NumSingoliEventi = Integer.Parse(BffToDecode.Substring(15, 2))

                    ReDim _SingoliEventi(NumSingoliEventi)
                    For i = 1 To NumSingoliEventi
                        Select Case TipoGaraE
                            Case Gara.TipoGaraEnum.Alto
                                SingoliEventi(i) = New SingoloEventoAlto(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                            Case Gara.TipoGaraEnum.disco, Gara.TipoGaraEnum.peso, Gara.TipoGaraEnum.lungo
                                SingoliEventi(i) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                            Case Else
                                SingoliEventi(i) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                        End Select
                    Next

                End If

            Else
                ' FASI FINALI
                If IsCorsa Then

                    ' A blank buffer leaves only the single empty slot, so the phase has no
                    ' events.
                    If BffToDecode.Trim <> "" Then
                        ' Here the count is read one position later, at characters 16-17. The
                        ' events created are still typed as Serie.
                        NumSingoliEventi = Integer.Parse(BffToDecode.Substring(16, 2))

                        ReDim _SingoliEventi(NumSingoliEventi)
                        For i = 1 To NumSingoliEventi

                            Select Case TipoGaraE
                                Case Gara.TipoGaraEnum.Corsa
                                    SingoliEventi(i) = New SingoloEventoCorsa(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                                Case Gara.TipoGaraEnum.Staffetta
                                    SingoliEventi(i) = New SingoloEventoStaffetta(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                                Case Else
                                    SingoliEventi(i) = New SingoloEventoCorsa(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), pDescrizione & i.ToString, SingoloEvento.TipoFaseEnum.Serie, pCodiceGara, i.ToString, pFaseId)
                            End Select
                        Next
                    End If

                Else
                    ' Field phases other than Finale become numbered qualification groups,
                    ' labelled from the dictionary rather than from pDescrizione.
                    If Tipo <> SingoloEvento.TipoFaseEnum.Finale Then
                        NumSingoliEventi = Integer.Parse(BffToDecode.Substring(15, 2))

                        ReDim _SingoliEventi(NumSingoliEventi)
                        For i = 1 To NumSingoliEventi
                            Select Case TipoGaraE
                                Case Gara.TipoGaraEnum.Alto
                                    SingoliEventi(i) = New SingoloEventoAlto(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), mydizionario.Qualificazioni & i.ToString, SingoloEvento.TipoFaseEnum.Qualificazioni, pCodiceGara, i.ToString, pFaseId)
                                Case Gara.TipoGaraEnum.disco, Gara.TipoGaraEnum.peso, Gara.TipoGaraEnum.lungo
                                    SingoliEventi(i) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), mydizionario.Qualificazioni & i.ToString, SingoloEvento.TipoFaseEnum.Qualificazioni, pCodiceGara, i.ToString, pFaseId)
                                Case Else
                                    SingoliEventi(i) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), mydizionario.Qualificazioni & i.ToString, SingoloEvento.TipoFaseEnum.Qualificazioni, pCodiceGara, i.ToString, pFaseId)
                            End Select
                        Next

                    Else
                        ' A field final has exactly one event, at index 1. Preserve keeps the
                        ' empty slot 0.
                        NumSingoliEventi = 1
                        ReDim Preserve _SingoliEventi(NumSingoliEventi)
                        Select Case TipoGaraE
                            Case Gara.TipoGaraEnum.Alto
                                ' For these types, the final's codes come from buffer characters
                                ' 33-42 and 43-47.
                                SingoliEventi(NumSingoliEventi) = New SingoloEventoAlto(_Manifestazione, BffToDecode.Substring(33, 10), BffToDecode.Substring(43, 5), mydizionario.Finale, SingoloEvento.TipoFaseEnum.Finale, pCodiceGara, "1", pFaseId)
                            Case Gara.TipoGaraEnum.disco, Gara.TipoGaraEnum.peso, Gara.TipoGaraEnum.lungo
                                SingoliEventi(NumSingoliEventi) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(33, 10), BffToDecode.Substring(43, 5), mydizionario.Finale, SingoloEvento.TipoFaseEnum.Finale, pCodiceGara, "1", pFaseId)
                            Case Else
                                ' Other types fall back to the leading buffer fields and to a
                                ' qualification label and type, even in a final.
                                SingoliEventi(NumSingoliEventi) = New SingoloEventoLancio(_Manifestazione, BffToDecode.Substring(0, 10), BffToDecode.Substring(10, 5), mydizionario.Qualificazioni, SingoloEvento.TipoFaseEnum.Qualificazioni, pCodiceGara, "1", pFaseId)
                        End Select

                    End If

                End If
            End If

            ' Applies when exactly one event exists, its name ends in 1, and the phase description
            ' starts with "Serie" (case-sensitive). That event is then renamed to the dictionary's
            ' single-series label.
            If SingoliEventi.Length = 2 AndAlso SingoliEventi(1).Descrizione.EndsWith("1") AndAlso pDescrizione.StartsWith("Serie") Then
                SingoliEventi(1).Descrizione = mydizionario.SerieUnica
            End If

            ' A description starting with FINAL, in any case, replaces the name of the first event
            ' and overrides the numbered or dictionary label.
            If pDescrizione.ToUpper.StartsWith("FINAL") AndAlso SingoliEventi.Length > 1 Then
                SingoliEventi(1).Descrizione = pDescrizione
            End If

        Catch ex As Exception
            ' Any failure, such as a non-numeric count or a buffer too short for Substring, is
            ' shown in a message box, and construction still completes. Events created before the
            ' failure stay, and later slots remain Nothing.
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Forwards this phase's own competition id and phase id to the overridable two-argument form.
    ''' </summary>
    Public Overridable Function RiepilogoPrestazioni() As List(Of Partecipante_gara)
        Return (RiepilogoPrestazioni(_CodiceGara, _FaseId))

    End Function

    ''' <summary>
    ''' In this class it returns a new empty list whatever ids are passed.
    ''' </summary>
    Public Overridable Function RiepilogoPrestazioni(garaid As String, faseid As String) As List(Of Partecipante_gara)
        Return (New List(Of Partecipante_gara))
    End Function

End Class

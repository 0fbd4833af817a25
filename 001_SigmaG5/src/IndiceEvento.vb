''' <summary>
''' Index entries for a schedule. IndiceEvento describes one event within a phase of a competition,
''' and IndiceGara summarises a competition with start, end and next-event times. Both build a
''' DateTime from separate data and ora strings through getdateFormDataOraString. IndiceGara's
''' second constructor takes its start and end from a Fase array and picks the next event relative
''' to a comparison time. IsInRange and ToString then work from those derived dates.
''' </summary>
Public Class IndiceEvento
    Private _GaraId As String
    Private _FaseID As String
    Private _nFaseId As Integer

    Private _EventoID As String
    Private _nEventoId As Integer

    Private _Descrizione As String
    Private _Data As String
    Private _Ora As String
    Private _datetime As DateTime
    ReadOnly Property Data() As String
        Get
            Return _Data
        End Get
    End Property
    ReadOnly Property Ora() As String
        Get
            Return _Ora
        End Get
    End Property
    ReadOnly Property datetime() As DateTime
        Get
            Return _datetime
        End Get
    End Property
    ReadOnly Property GaraID() As String
        Get
            Return _GaraId
        End Get
    End Property
    ReadOnly Property FaseID() As String
        Get
            Return _FaseID
        End Get

    End Property
    ReadOnly Property nFaseID() As Integer
        Get
            Return _nFaseId
        End Get

    End Property
    ReadOnly Property EventoID() As String
        Get
            Return _EventoID
        End Get
    End Property
    ReadOnly Property nEventoID() As Integer
        Get
            Return _nEventoId
        End Get
    End Property
    Public Property Descrizione() As String
        Get
            Return _Descrizione
        End Get
        Set(ByVal value As String)
            _Descrizione = value
        End Set
    End Property
    ''' <summary>
    ''' FaseID and EventoID must be integer text, because Integer.Parse throws on anything else; the
    ''' string forms are kept alongside the parsed numbers.
    ''' </summary>
    Sub New(ByVal pGaraID As String, ByVal pFaseID As String,
            ByVal pEventoID As String, ByVal pDescrizione As String, ByVal pdata As String, ByVal pora As String)
        _GaraId = pGaraID
        _FaseID = pFaseID
        _EventoID = pEventoID
        _Descrizione = pDescrizione
        _Data = pdata
        _Ora = pora
        _nFaseId = Integer.Parse(pFaseID)
        _nEventoId = Integer.Parse(pEventoID)
        _datetime = getdateFormDataOraString(pdata, pora)
    End Sub

    Public Overrides Function ToString() As String
        Return _Descrizione
    End Function
End Class
Public Class IndiceGara
    Private _Codice As String
    Private _Descrizione As String
    Private _DescrizioneBreve As String
    Private _DataStart As DateTime
    Private _DataEnd As DateTime
    Private _DataNextEvento As DateTime
    Private _TipoGara As String
    ReadOnly Property descrizionebreve() As String
        Get
            Return _DescrizioneBreve
        End Get
    End Property
    ReadOnly Property tipogara() As String
        Get
            Return _TipoGara
        End Get
    End Property
    ''' <summary>
    ''' True when DataNextEvento falls between testdate, including its time of day, and 23:59:59 of
    ''' that same day. E.g. a testdate at 10:00 accepts a next event at 15:30 that day but not one
    ''' at 09:00.
    ''' </summary>
    Function IsInRange(ByVal testdate As Date) As Boolean
        Dim d11 As Date = testdate
        Dim d12 As Date = New Date(testdate.Year, testdate.Month, testdate.Day, 23, 59, 59)
        If (DataNextEvento >= d11 And DataNextEvento <= d12) Then
            Return True
        Else
            Return False
        End If
    End Function
    ReadOnly Property codice() As String
        Get
            Return _Codice
        End Get
    End Property
    ReadOnly Property DataOraStart() As DateTime
        Get
            Return _DataStart
        End Get
    End Property
    ReadOnly Property DataOraEnd() As DateTime
        Get
            Return _DataEnd
        End Get
    End Property
    ReadOnly Property DataNextEvento() As DateTime
        Get
            Return _DataNextEvento
        End Get
    End Property
    ReadOnly Property descrizione() As String
        Get
            Return _Descrizione
        End Get
    End Property
    Sub New(pCodice As String, pDescrizione As String, pdescrizioneBreve As String, ByVal pTipoGara As String)
        _Codice = pCodice
        _Descrizione = pDescrizione
        _DescrizioneBreve = pdescrizioneBreve
        ' With no phases to read, start is set to a far-past time and end and next event to a
        ' far-future time as placeholders; that next event keeps IsInRange false for ordinary
        ' dates.
        _DataStart = New DateTime(1900, 1, 1, 0, 0, 0)
        _DataEnd = New DateTime(2900, 1, 1, 0, 0, 0)
        _DataNextEvento = New DateTime(2900, 1, 1, 0, 0, 0)
        _TipoGara = pTipoGara
    End Sub

    Sub New(pCodice As String, pDescrizione As String, pDescrizioneBreve As String, ByVal pTipoGara As String, ByVal fasi() As Fase, ByVal comparedate As DateTime)
        _Codice = pCodice
        _Descrizione = pDescrizione
        _DescrizioneBreve = pDescrizioneBreve
        ' Index 0 of fasi is skipped: start comes from fasi(1) and end from the last element, so
        ' the array needs at least two entries.
        _DataStart = getdateFormDataOraString(fasi(1).Data, fasi(1).Ora)
        _DataEnd = getdateFormDataOraString(fasi(fasi.Length - 1).Data, fasi(fasi.Length - 1).Ora)
        _TipoGara = pTipoGara
        _DataNextEvento = selectdatanextevento(fasi, comparedate)

    End Sub

    Public Overrides Function ToString() As String
        Dim result As String
        ' A start time of exactly midnight is treated as having no time and is shown with the n
        ' placeholder instead of HH:mm.
        If DataOraStart.ToString("HHmm") = "0000" Then
            result = "n     - " & descrizione
        Else
            result = DataOraStart.ToString("HH:mm") & " - " & descrizione
        End If
        Return result
    End Function
    ''' <summary>
    ''' Walks the phases from index 1 and returns the first phase time later than comparedate; if
    ''' none is later, the last phase's time is returned. E.g. phases at 09:00, 11:00 and 14:00 give
    ''' 11:00 for a comparedate of 10:30, and 14:00 for one of 15:00.
    ''' </summary>
    Private Function selectdatanextevento(ByVal pfasi() As Fase, ByVal comparedate As DateTime) As DateTime
        Dim result As DateTime
        result = _DataStart
        For i As Integer = 1 To pfasi.Length - 1
            result = getdateFormDataOraString(pfasi(i).Data, pfasi(i).Ora)
            If result > comparedate Then
                Exit For
            End If
        Next
        Return result

    End Function
End Class

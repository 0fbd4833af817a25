''' <summary>
''' Summary of a race for list display: code, descriptions, type and three dates. The dates are
''' start, end, and the next event relative to a compare date. When built from phases, all three
''' dates are derived from those phases.
''' </summary>
Public Class IndiceGara
    Private _Codice As String
    Private _Descrizione As String
    Private _DescrizioneBreve As String
    Private _DataStart As Date
    Private _DataEnd As Date
    Private _DataNextEvento As Date

    Private _TipoGaraE As Gara.TipoGaraEnum

    Public ReadOnly Property descrizionebreve As String
        Get
            Return _DescrizioneBreve
        End Get
    End Property
    ''' <summary>
    ''' CStr on an enum gives its underlying number as text, not the member name.
    ''' </summary>
    Public ReadOnly Property tipogara As String
        Get
            Return CStr(_TipoGaraE)
        End Get
    End Property
    Public ReadOnly Property tipogaraE As Gara.TipoGaraEnum
        Get
            Return _TipoGaraE
        End Get
    End Property
    ''' <summary>
    ''' True when DataNextEvento falls between testdate, including its time, and 23:59:59 of the
    ''' same day. With testdate at 10:00, a next event at 15:30 that day matches, but one at 09:00
    ''' does not.
    ''' </summary>
    Public Function IsInRange(testdate As Date) As Boolean
        Dim ret As Boolean

        Dim d1 As Date = testdate
        Dim d2 As Date = New Date(testdate.Year, testdate.Month, testdate.Day, 23, 59, 59)


        If DataNextEvento >= d1 And DataNextEvento <= d2 Then
            ret = True
        Else
            ret = False
        End If
        Return ret
    End Function
    Public ReadOnly Property codice As String
        Get
            Return _Codice
        End Get
    End Property

    Public ReadOnly Property DataOraStart As Date
        Get
            Return _DataStart
        End Get
    End Property
    Public ReadOnly Property DataOraEnd As Date
        Get
            Return _DataEnd
        End Get
    End Property
    Public ReadOnly Property DataNextEvento As Date
        Get
            Return _DataNextEvento
        End Get
    End Property
    Public ReadOnly Property descrizione As String
        Get
            Return _Descrizione
        End Get
    End Property
    ''' <summary>
    ''' Without phases the start is 1900-01-01 00:00, and the end and next event are in 2900. So
    ''' IsInRange never matches and ToString shows the "n" prefix.
    ''' </summary>
    Public Sub New(ByVal pCodice As String, ByVal pDescrizione As String, ByVal pdescrizioneBreve As String, ByVal pTipoGaraE As Gara.TipoGaraEnum)
        _Codice = pCodice
        _Descrizione = pDescrizione
        _DescrizioneBreve = pdescrizioneBreve
        _DataStart = New Date(1900, 1, 1, 0, 0, 0)
        _DataEnd = New Date(2900, 1, 1, 0, 0, 0)
        _DataNextEvento = New Date(2900, 1, 1, 0, 0, 0)
        _TipoGaraE = pTipoGaraE
    End Sub
    ''' <summary>
    ''' Phase data starts at index 1, so fasi needs at least two elements. fasi(1) gives the start
    ''' and the last element gives the end. _DataStart must be set before selectdatanextevento runs,
    ''' because that method falls back to it.
    ''' </summary>
    Public Sub New(ByVal pCodice As String, ByVal pDescrizione As String, ByVal pDescrizioneBreve As String, ByVal pTipoGaraE As Gara.TipoGaraEnum, ByVal fasi() As Fase, ByVal comparedate As Date)
        _Codice = pCodice
        _Descrizione = pDescrizione
        _DescrizioneBreve = pDescrizioneBreve
        _DataStart = utils.getdateFormDataOraString(fasi(1).Data, fasi(1).Ora)
        _DataEnd = utils.getdateFormDataOraString(fasi(fasi.Length - 1).Data, fasi(fasi.Length - 1).Ora)
        _TipoGaraE = pTipoGaraE
        _DataNextEvento = selectdatanextevento(fasi, comparedate)
    End Sub
    ''' <summary>
    ''' A start time of exactly midnight is shown as no time at all: "n     - Descr" instead of
    ''' "00:00 - Descr".
    ''' </summary>
    Public Overrides Function ToString() As String
        If DataOraStart.ToString("HHmm") = "0000" Then
            Return ("n     - " & Me.descrizione)
        Else
            Return (DataOraStart.ToString("HH:mm") & " - " & Me.descrizione)
        End If
    End Function
    ''' <summary>
    ''' Scans phases from index 1, skips any with an empty Descrizione, and returns the first phase
    ''' date later than comparedate. If none is later, it returns the last non-empty phase's date;
    ''' if all are empty, it returns _DataStart. With phases at 09:00, 11:00 and 15:00 and
    ''' comparedate 10:30, it returns 11:00.
    ''' </summary>
    Private Function selectdatanextevento(pfasi() As Fase, comparedate As Date) As Date
        Dim dt As Date = _DataStart
        Dim i As Integer

        For i = 1 To pfasi.Length - 1
            If pfasi(i).Descrizione <> "" Then
                dt = utils.getdateFormDataOraString(pfasi(i).Data, pfasi(i).Ora)
                If dt > comparedate Then
                    Exit For
                End If
            End If
        Next
        Return dt
    End Function
End Class

''' <summary>
''' Summarizes a race for an index list: its code, descriptions, type and three dates taken from its
''' phases, namely the first, the last, and the next one after a reference time. IsInRange checks
''' whether that next date falls in the rest of a given day. ToString puts the start time in front
''' of the description, or "n" when there is no start time.
''' </summary>
Public Class IndiceGara
    Private _Codice As String
    Private _Descrizione As String
    Private _DescrizioneBreve As String
    Private _DataStart As DateTime
    Private _DataEnd As DateTime
    Private _DataNextEvento As DateTime
    Private _TipoGara As String
    Public ReadOnly Property descrizionebreve As String
        Get
            Return (_DescrizioneBreve)
        End Get
    End Property
    Public ReadOnly Property tipogara As String
        Get
            Return (_TipoGara)
        End Get
    End Property

    ''' <summary>
    ''' Returns True when DataNextEvento is at or after testdate, time included, and no later than
    ''' 23:59:59 of that same day. Example: a testdate at 08:00 accepts a next event at 08:00 or
    ''' 21:30 that day, but not one at 07:30.
    ''' </summary>
    Public Function IsInRange(ByVal testdate As DateTime) As Boolean
        Dim testdateE As DateTime = testdate
        Dim testdateL = New DateTime(testdate.Year, testdate.Month, testdate.Day, 23, 59, 59)
        If (DataNextEvento >= testdateE) And (DataNextEvento <= testdateL) Then
            Return True
        Else
            Return False
        End If
    End Function
    Public ReadOnly Property codice As String
        Get
            Return (_Codice)
        End Get
    End Property
    Public ReadOnly Property DataOraStart As DateTime
        Get
            Return (_DataStart)
        End Get
    End Property
    Public ReadOnly Property DataOraEnd As DateTime
        Get
            Return (_DataEnd)
        End Get
    End Property
    Public ReadOnly Property DataNextEvento As DateTime
        Get
            Return (_DataNextEvento)
        End Get
    End Property
    Public ReadOnly Property descrizione As String
        Get
            Return _Descrizione
        End Get
    End Property
    Public Sub New(ByVal pCodice As String, ByVal pDescrizione As String, ByVal pDescrizioneBreve As String, ByVal pTipoGara As String, ByVal fasi() As Fase, ByVal comparedate As DateTime)
        _Codice = pCodice
        _Descrizione = pDescrizione
        _DescrizioneBreve = pDescrizioneBreve
        ' Phases start at index 1 and index 0 is never read, so fasi needs at least two elements
        ' or this line throws.
        _DataStart = utils.getdateFormDataOraString(fasi(1).Data, fasi(1).Ora)
        _DataEnd = utils.getdateFormDataOraString(fasi(fasi.Length - 1).Data, fasi(fasi.Length - 1).Ora)
        _TipoGara = pTipoGara
        ' Runs after _DataStart is set, because the helper starts from that value.
        _DataNextEvento = selectdatanextevento(fasi, comparedate)

    End Sub
    ''' <summary>
    ''' A combined event (folder, tipogara "9") has no phases of its own, so its dates stay unset.
    ''' </summary>
    Public Sub New(ByVal pCodice As String, ByVal pDescrizione As String, ByVal pDescrizioneBreve As String, ByVal pTipoGara As String)
        _Codice = pCodice
        _Descrizione = pDescrizione
        _DescrizioneBreve = pDescrizioneBreve
        _TipoGara = pTipoGara
    End Sub
    Public Overrides Function ToString() As String
        ' A start time of exactly midnight shows "n" instead of a time. This includes the unset
        ' default left by the constructor without phases.
        If DataOraStart.ToString("HHmm") = "0000" Then
            Return ("n     - " + Me.descrizione)
        Else
            Return (DataOraStart.ToString("HH:mm") + " - " + Me.descrizione)
        End If

    End Function
    ''' <summary>
    ''' Returns the first phase time strictly after comparedate. If no phase is later, the loop ends
    ''' on the last phase and returns its time. Example: phases at 10:00, 12:00 and 15:00 give 15:00
    ''' for a comparedate of 13:00, and also 15:00 for 16:00.
    ''' </summary>
    Private Function selectdatanextevento(ByVal pfasi() As Fase, ByVal comparedate As DateTime) As DateTime
        Dim outdate As DateTime = _DataStart
        'Restituisce la data già gara non conclusa o comunque a data di gara
        For ind As Int32 = 1 To pfasi.Length - 1
            outdate = utils.getdateFormDataOraString(pfasi(ind).Data, pfasi(ind).Ora)
            If outdate > comparedate Then
                Exit For
            End If
        Next
        Return (outdate)
    End Function
End Class

' Wraps fixed-width REI2 text buffers in read-only objects: an error reply, a status reply and an
' extended time record. Each constructor passes the raw buffer to REI2Message and slices its
' fields by position, so a buffer that is too short throws while it is being built. The extended
' record converts its text fields on demand. The time becomes a TimeSpan, the physical channel
' becomes a lap, start, stop or pass group, and the logical channel becomes a lap number.
' getCronMessage combines these into the same Cron_Message_Cronometro type that the timer source
' emits.
Imports Crono.REI2

Public Class REI2Rsp_Errore
    Inherits REI2Message
    Private _IDCronometro As String
    Private _IndirizzoMacchina As String
    Private _IDRichiedente As String
    Private _IDRichiesta As String
    Private _CodiceErrore As String

    ReadOnly Property IDCronometro As String
        Get
            Return _IDCronometro
        End Get
    End Property
    ReadOnly Property IndirizzoMacchina As String
        Get
            Return _IndirizzoMacchina
        End Get
    End Property

    ReadOnly Property IDRichiedente As String
        Get
            Return _IDRichiedente
        End Get
    End Property
    ReadOnly Property IDRichiesta As String
        Get
            Return _IDRichiesta
        End Get
    End Property
    ReadOnly Property CodiceErrore As String
        Get
            Return _CodiceErrore
        End Get
    End Property
    ''' <summary>
    ''' Maps the one-character error code to an Italian description. Any code not listed, including
    ''' lowercase letters, yields "Sconosciuto".
    ''' </summary>
    ReadOnly Property CodiceErroreString As String
        Get
            Select Case CodiceErrore
                Case "0" : Return "Identificatore di Richiesta"
                Case "1" : Return "Tipo di Informazione"
                Case "2" : Return "Numero di pettorale"
                Case "3" : Return "Canale Logico"
                Case "4" : Return "Manche"
                Case "5" : Return "Gruppo"
                Case "6" : Return "Tempo"
                Case "7" : Return "Data"
                Case "8" : Return "Periodicità 8"
                Case "9" : Return "OutPut Seriale"
                Case "B" : Return "Periodicità B"
                Case "C" : Return "Codice Status"
                Case "D" : Return "Identificatore Richiedente"
                Case "E" : Return "Identificatore Cronometro"
                Case "F" : Return "Segno del Tempo"
                Case "G" : Return "Indirizzo Macchina"
                Case "H" : Return "Errore Richiesta Dinamica A"
                Case "I" : Return "Errore Richiesta Dinamica B"
                Case "J" : Return "Numero pettorale riferimento per stop dinamica"
                Case "K" : Return "canale logico riferimento per stop donamica"
                Case "L" : Return "manche riferimento per stop dinamica"
                Case "M" : Return "Liste di partenza"
                Case Else : Return "Sconosciuto"
            End Select
        End Get
    End Property

    Public Sub New(pRawBuffer As String)
        MyBase.New(pRawBuffer)
        ' Position 0 is not read here; the buffer needs at least 8 characters, or Substring throws
        ' ArgumentOutOfRangeException.
        _IDCronometro = pRawBuffer.Substring(1, 1)
        _IndirizzoMacchina = pRawBuffer.Substring(2, 1)
        _IDRichiedente = pRawBuffer.Substring(3, 1)
        _IDRichiesta = pRawBuffer.Substring(4, 3)
        ' IDRichiesta spans three characters; each of the other fields is a single character.
        _CodiceErrore = pRawBuffer.Substring(7, 1)
    End Sub
End Class
Public Class REI2Rsp_Status
    Inherits REI2Message
    Private _IDCronometro As String
    Private _IndirizzoMacchina As String
    Private _IDRichiedente As String
    Private _IDRichiesta As String
    Private _CodiceStatus As String

    ReadOnly Property IDCronometro As String
        Get
            Return _IDCronometro
        End Get
    End Property
    ReadOnly Property IndirizzoMacchina As String
        Get
            Return _IndirizzoMacchina
        End Get
    End Property

    ReadOnly Property IDRichiedente As String
        Get
            Return _IDRichiedente
        End Get
    End Property

    ReadOnly Property IDRichiesta As String
        Get
            Return _IDRichiesta
        End Get
    End Property


    ReadOnly Property CodiceStatus As String
        Get
            Return _CodiceStatus
        End Get
    End Property

    Public Sub New(pRawBuffer As String)
        MyBase.New(pRawBuffer)
        _IDCronometro = pRawBuffer.Substring(1, 1)
        _IndirizzoMacchina = pRawBuffer.Substring(2, 1)
        _IDRichiedente = pRawBuffer.Substring(3, 1)
        _IDRichiesta = pRawBuffer.Substring(4, 3)
        ' The layout matches the error reply except that the status code is ten characters long
        ' from position 7, so at least 17 characters are needed.
        _CodiceStatus = pRawBuffer.Substring(7, 10)
    End Sub
End Class
''' <summary>
''' Fields are kept as raw text and converted on each property read, so a malformed field fails only
''' when a property that needs it is used.
''' </summary>
Public Class REI2esteso
    Inherits REI2Message

    Private _Progressivo As String
    Private _Pettorale As String
    Private _Gruppo As String
    Private _Manche As String
    Private _Canale As String
    Private _CanaleLogico As String
    Private _TipoInfo As String
    Private _tempo As String
    Private _data As String
    Private _giro As String

    ReadOnly Property progressivo As String
        Get
            Return _Progressivo
        End Get
    End Property
    ReadOnly Property pettorale As String
        Get
            Return _Pettorale
        End Get
    End Property
    ReadOnly Property gruppo As String
        Get
            Return _Gruppo
        End Get
    End Property
    ReadOnly Property Manche As String
        Get
            Return _Manche
        End Get
    End Property
    ReadOnly Property tempo As TimeSpan
        Get
            ' Reads the first nine of the ten characters as hhmmssfff; for example "0130152500"
            ' gives 1 h 30 min 15.250 s. Integer.Parse throws FormatException on non-digits.
            Dim mytimespan As New TimeSpan(0, Integer.Parse(_tempo.Substring(0, 2)), Integer.Parse(_tempo.Substring(2, 2)), Integer.Parse(_tempo.Substring(4, 2)), Integer.Parse(_tempo.Substring(6, 3)))
            Return mytimespan
        End Get
    End Property
    ReadOnly Property data As String
        Get
            Return _data
        End Get
    End Property
    ReadOnly Property TipoInfo As TipoInfo_estesoENUM
        Get
            ' Asc gives the character code of the single type character, and that code becomes the
            ' enum value, so the enum values are character codes.
            Return Asc(_TipoInfo)
        End Get
    End Property
    ReadOnly Property canale As CanaleFisico
        Get
            ' Val reads the leading digits of the three-character field, so "012" gives 12, and it
            ' yields 0 when it finds no digits; the result is then converted to CanaleFisico.
            Return Val(_Canale)
        End Get
    End Property
    ReadOnly Property canaleLogico As String
        Get
            Return _CanaleLogico
        End Get
    End Property
    ReadOnly Property CanaleAggregato As CanaleAggregatoENUM
        Get
            ' Collapses the many CanaleFisico values into four groups; pass takes only LineaAux
            ' and TastoAux, and any value not listed falls through to Time_Unsupported.
            Select Case canale
                Case CanaleFisico.LineaLap, CanaleFisico.TastoLap, CanaleFisico.LapManuale, _
                     CanaleFisico.Radio_Lap1, CanaleFisico.Radio_Lap2, CanaleFisico.Radio_Lap3, CanaleFisico.Radio_Lap4, CanaleFisico.Radio_Lap5, CanaleFisico.Radio_Lap6, CanaleFisico.Radio_Lap7, CanaleFisico.Radio_Lap8, CanaleFisico.Radio_Lap9, CanaleFisico.Radio_LapA, CanaleFisico.Radio_LapB, CanaleFisico.Radio_LapC, CanaleFisico.Radio_LapD, CanaleFisico.Radio_LapE, _
                     CanaleFisico.ARadio_Lap1, CanaleFisico.ARadio_Lap2, CanaleFisico.ARadio_Lap3, CanaleFisico.ARadio_Lap4, CanaleFisico.ARadio_Lap5, CanaleFisico.ARadio_Lap6, CanaleFisico.ARadio_Lap7, CanaleFisico.ARadio_Lap8, CanaleFisico.ARadio_Lap9, CanaleFisico.ARadio_LapA, CanaleFisico.ARadio_LapB, CanaleFisico.ARadio_LapC, CanaleFisico.ARadio_LapD, CanaleFisico.ARadio_LapE, _
                     CanaleFisico.BRadio_Lap1, CanaleFisico.BRadio_Lap2, CanaleFisico.BRadio_Lap3, CanaleFisico.BRadio_Lap4, CanaleFisico.BRadio_Lap5, CanaleFisico.BRadio_Lap6, CanaleFisico.BRadio_Lap7, CanaleFisico.BRadio_Lap8, CanaleFisico.BRadio_Lap9, CanaleFisico.BRadio_LapA, CanaleFisico.BRadio_LapB, CanaleFisico.BRadio_LapC, CanaleFisico.BRadio_LapD, CanaleFisico.BRadio_LapE, _
                     CanaleFisico.Enc_Lap1, CanaleFisico.Enc_Lap2, CanaleFisico.Enc_Lap3, CanaleFisico.Enc_Lap4, CanaleFisico.Enc_Lap5, CanaleFisico.Enc_Lap6, CanaleFisico.Enc_Lap7, CanaleFisico.Enc_Lap8, CanaleFisico.Enc_Lap9, CanaleFisico.Enc_LapA, CanaleFisico.Enc_LapB, CanaleFisico.Enc_LapC, CanaleFisico.Enc_LapD, CanaleFisico.Enc_LapE
                    Return CanaleAggregatoENUM.TimeLap
                Case CanaleFisico.LineaStart, CanaleFisico.Tastostart, CanaleFisico.AutoStart, CanaleFisico.StartManuale, CanaleFisico.Radio_Start, CanaleFisico.ARadio_Start, CanaleFisico.BRadio_Start, CanaleFisico.Enc_Start
                    Return CanaleAggregatoENUM.TimeStart
                Case CanaleFisico.LineaStop, CanaleFisico.TastoStop, CanaleFisico.StopManuale, CanaleFisico.Radio_Stop, CanaleFisico.ARadio_Stop, CanaleFisico.BRadio_Stop, CanaleFisico.Enc_Stop
                    Return CanaleAggregatoENUM.Timestop
                Case CanaleFisico.LineaAux, CanaleFisico.TastoAux
                    Return CanaleAggregatoENUM.TimePass
                Case Else
                    Return CanaleAggregatoENUM.Time_Unsupported
            End Select
        End Get
    End Property
    ReadOnly Property Giro As Integer
        Get
            ' Logical channels 201 to 253 are shifted down by 200, so "205" gives lap 5; 200, 254
            ' and values outside that range pass through unchanged.
            Dim numGiro As Integer = Val(canaleLogico)
            If numGiro < 254 And numGiro > 200 Then numGiro = numGiro - 200
            Return numGiro
        End Get
    End Property
    ReadOnly Property Giro_String As String
        Get
            ' Zero-padded to three digits, so lap 5 becomes "005".
            Return Giro.ToString("000")
        End Get
    End Property

    Public Sub New(pRawBuffer As String)
        MyBase.New(pRawBuffer)
        ' The constructor reads positions 6 to 47, so the buffer must be at least 48 characters
        ' long; positions 0 to 5 are not read here.
        _Progressivo = pRawBuffer.Substring(6, 6)
        _Pettorale = pRawBuffer.Substring(12, 5)
        _Gruppo = pRawBuffer.Substring(17, 3)
        _Manche = pRawBuffer.Substring(20, 3)
        _Canale = pRawBuffer.Substring(23, 3)
        _CanaleLogico = pRawBuffer.Substring(26, 3)
        _TipoInfo = pRawBuffer.Substring(29, 1)
        _tempo = pRawBuffer.Substring(30, 10)
        _data = pRawBuffer.Substring(40, 8)
    End Sub

    ''' <summary>
    ''' Turns the record into a Cron_Message_Cronometro. Start always yields StartEvent with zero
    ''' time, and lap yields LapTime with the parsed time. Pass and stop carry the time only when
    ''' TipoInfo is Tempo_Netto_manche; otherwise they become other with zero time, as an
    ''' unsupported channel does. The time field is parsed only in the branches that use it, so a
    ''' bad time never breaks start or unsupported records.
    ''' </summary>
    Public Overrides Function getCronMessage() As Cron_Message_Cronometro

        Select Case CanaleAggregato

            Case CanaleAggregatoENUM.Time_Unsupported
                Return New Cron_Message_Cronometro(New TimeSpan(0), Cron_Message_Types_ENUM.other)

            Case CanaleAggregatoENUM.TimeLap
                Return New Cron_Message_Cronometro(Me.tempo, Cron_Message_Types_ENUM.LapTime)

            Case CanaleAggregatoENUM.TimePass
                If TipoInfo = TipoInfo_estesoENUM.Tempo_Netto_manche Then
                    ' Only the pass message carries a lap number; LapTime above is built without
                    ' one.
                    Return New Cron_Message_Cronometro(Me.tempo, Cron_Message_Types_ENUM.AuxTime, Me.Giro)
                Else
                    Return New Cron_Message_Cronometro(New TimeSpan(0), Cron_Message_Types_ENUM.other)
                End If
            Case CanaleAggregatoENUM.TimeStart
                Return New Cron_Message_Cronometro(New TimeSpan(0), Cron_Message_Types_ENUM.StartEvent)

            Case CanaleAggregatoENUM.Timestop
                If TipoInfo = TipoInfo_estesoENUM.Tempo_Netto_manche Then
                    Return New Cron_Message_Cronometro(Me.tempo, Cron_Message_Types_ENUM.StopEvent)
                Else
                    Return New Cron_Message_Cronometro(New TimeSpan(0), Cron_Message_Types_ENUM.other)
                End If
            Case Else
                Return New Cron_Message_Cronometro(New TimeSpan(0), Cron_Message_Types_ENUM.other)
        End Select
    End Function

End Class

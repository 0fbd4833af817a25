''' <summary>
''' Tracks one race from a timing source and reports each change through the callback given to the
''' constructor. The constructor picks a Cron_Source by name, and that source delivers
''' Cron_Message_Cronometro objects to Cron_Data_Received. Cron_Data_Received updates the pass, lap
''' and final times and the lap counter, then builds a Cron_InfoData from the formatting properties.
''' Cron_Start sets the distance, the track length and the pass labels before starting the source.
''' Cron_Stop stops the source and zeroes the state through Cron_Reset. A StopEvent sets
''' MinTimeToNextStart 10 seconds ahead, and pass, lap and start events that arrive before then are
''' ignored.
''' </summary>
Public Class Cronometraggio
    Implements IDisposable

    Public Const k_LunghezzaPista_Indoor = 200
    Public Const k_LunghezzaPista_OutDoor = 400

    Dim _IsCronReset As Boolean
    Dim _CronIsActive As Boolean

    Dim _gara_Codice As String
    Dim _Giro As Integer                      'attuale ultimo lap
    Dim _LapCounter As Integer                        'contatore giri di gara
    Dim _StartTime As TimeSpan
    Dim MinTimeToNextStart As Date
    'oggetto cronometro
    Dim _CronTimer As TimeSpan
    Dim _CronDistacco As TimeSpan
    Dim _CronPassaggio As TimeSpan
    Dim _CronGiro As TimeSpan
    Dim _CronGiroRun As TimeSpan
    Dim _CronFinale As TimeSpan
    Dim old_CronGiro As TimeSpan
    Dim old_CronPassaggio As TimeSpan
    Dim old_CronGiroRun As TimeSpan

    Dim _Distanza As Integer                                      'gara
    Dim _CorsePass() As String
    Dim _HideAtTime As Date

    Dim _Isstarted As Boolean
    Dim _InfoToShow As InfoToShowEnum
    Dim _isTempoFinale As Boolean

    Dim _NotifyDataReceivedSub As commonObj.NotityInfoData

    Dim cron As Cron_Source
    ''' <summary>
    ''' Track length in metres. Laps and isLapGiroDec divide by it, and Cron_Start replaces a 0 with
    ''' the indoor value.
    ''' </summary>
    Dim _LunghezzaPista As Integer = k_LunghezzaPista_Indoor '200 o 400                                     'gara
    Public isCronSourceTimerTick As Boolean = False
    Public isFinaleShowed As Boolean = False

    Public ReadOnly Property Distanza As Integer
        Get
            Return _Distanza
        End Get
    End Property

    Public ReadOnly Property LapToGo As Integer
        Get
            ' The result can be zero or negative once the counter passes Laps. LapToGo_s shows an
            ' empty string in those cases.
            Return Laps - LapCounter
        End Get
    End Property

    Public ReadOnly Property LapToGo_s As String
        Get
            If LapToGo > 0 Then Return LapToGo.ToString Else Return ""
        End Get
    End Property

    Public Property LapCounter As Integer
        Get
            Return _LapCounter
        End Get
        Set(ByVal value As Integer)
            _LapCounter = value
        End Set
    End Property

    Public ReadOnly Property InfoToShow As InfoToShowEnum
        Get
            Return _InfoToShow
        End Get
    End Property

    Public ReadOnly Property isCronReset As Boolean
        Get
            Return _IsCronReset
        End Get
    End Property

    Public ReadOnly Property istempofinale As Boolean
        Get
            Return _isTempoFinale
        End Get
    End Property

    Public ReadOnly Property Isstarted As Boolean
        Get
            Return _Isstarted
        End Get
    End Property


    Public ReadOnly Property HideAtTime As Date
        Get
            Return _HideAtTime
        End Get
    End Property

    ''' <summary>
    ''' Whole laps in the distance. For example, 1100 m on a 200 m track gives 1100 \ 200 = 5. A
    ''' distance not greater than one track length gives 0.
    ''' </summary>
    Public ReadOnly Property Laps As Integer
        Get
            'ritorna il massimo giro possibile in cronometro
            If Distanza > _LunghezzaPista Then
                Dim g As Integer = _Distanza \ _LunghezzaPista
                Return g
            Else
                Return 0
            End If

        End Get

    End Property

    Public ReadOnly Property CronGaraId As String
        Get
            Return _gara_Codice
        End Get
    End Property

    'Data output
    Public ReadOnly Property starttime As String
        Get
            Return format_Timespan(_StartTime, True)
        End Get
    End Property

    Public ReadOnly Property CronDistacco As String
        Get
            Return format_Timespan(_CronDistacco, False)
        End Get
    End Property

    Public ReadOnly Property cronfinale As String
        Get
            Return format_Timespan(_CronFinale, True)
        End Get
    End Property

    Public ReadOnly Property RawData As String
        Get
            Return cron.RawData
        End Get
    End Property

    Public ReadOnly Property CronTimer As String
        Get
            Return format_Timespan(_CronTimer, False)
        End Get
    End Property

    ''' <summary>
    ''' Metres per millisecond multiplied by 3600 equals km/h. For example, 1000 m in 60000 ms gives
    ''' 1000 / 60000 * 3600 = 60.0 Km/h.
    ''' </summary>
    Public ReadOnly Property velocità As String
        Get
            Dim Distanza_key As Single = _Distanza
            If _Distanza = 0 Then
                Return ""
            Else
                Return (Distanza_key / _CronFinale.TotalMilliseconds * 3600).ToString("##0.0") & "Km/h"
            End If
        End Get
    End Property


    Public ReadOnly Property cron_Passaggio As String
        Get
            Return format_Timespan(_CronPassaggio, True)
        End Get
    End Property

    Public ReadOnly Property cronGiro As String
        Get
            Return format_Timespan(_CronGiro, True)
        End Get
    End Property

    Public ReadOnly Property cronGiroDiff As String
        Get
            ' Current lap time minus the previous one. After the first lap the previous value is
            ' still zero, which is why Cron_Data_Received sends no difference for that lap.
            Return format_Timespan(_CronGiro.Subtract(old_CronGiro), True)
        End Get
    End Property

    ''' <summary>
    ''' _CorsePass holds one label per pass, indexed by _Giro from 1. A label is shown as
    ''' "&lt;label&gt; M.", otherwise the pass number is shown. _CorsePass is set only in
    ''' Cron_Start; until then the pass number is shown.
    ''' </summary>
    Public ReadOnly Property giro_s As String
        Get
            If istempofinale = False Then
                If _CorsePass IsNot Nothing AndAlso _CorsePass.Length >= _Giro And _Giro > 0 Then
                    If _CorsePass(_Giro - 1) IsNot Nothing Then Return _CorsePass(_Giro - 1) & " M." Else Return _Giro.ToString
                Else
                    Return _Giro.ToString
                End If
            Else

                Return "Finale "
            End If
        End Get
    End Property


    ''' <summary>
    ''' True when the current pass label is a multiple of the track length. For example, "400" on a
    ''' 200 m track gives true and "300" gives false. A label that is not numeric counts as 0 and
    ''' gives false.
    ''' </summary>
    Public ReadOnly Property isLapGiroDec As Boolean
        Get
            Dim l As Boolean = False
            If GiroDistanza > 0 And _LunghezzaPista > 0 Then
                If GiroDistanza Mod _LunghezzaPista = 0 Then l = True
            End If
            Return l
        End Get
    End Property

    ''' <summary>
    ''' The pass label parsed as metres, or 0 when there is no label or it is not an integer.
    ''' </summary>
    Public ReadOnly Property GiroDistanza As Integer
        Get
            Dim k As Integer = 0
            If _CorsePass IsNot Nothing AndAlso _CorsePass.Length >= _Giro And _Giro > 0 Then
                If _CorsePass(_Giro - 1) IsNot Nothing Then Integer.TryParse(_CorsePass(_Giro - 1), k)
            End If
            Return k
        End Get
    End Property

    Public ReadOnly Property giro As Integer
        Get
            Return _Giro
        End Get
    End Property


    ''' <summary>
    ''' Only the internal timer source is driven from here, and only while started (Cron_Start to
    ''' Cron_Stop). For any other source this does nothing.
    ''' </summary>
    Public Sub Tick()
        If cron.Is_cronSource_Timer AndAlso _Isstarted Then
            DirectCast(cron, Cron_Source_Timer).Timer_Tick()
        End If
    End Sub

    ''' <summary>
    ''' Every message must be a Cron_Message_Cronometro, or the cast throws. A zero time received
    ''' while the final is showing marks the stopwatch as reset.
    ''' </summary>
    Private Sub Cron_Data_Received(CronDataBff As Cron_Message)
        Dim CronMsg As Cron_Message_Cronometro = CType(CronDataBff, Cron_Message_Cronometro)
        'riceve dati variabili dall cron..
        'dal tempo cronometrato (campo _cronTimer)
        'calcola il resto
        If istempofinale Then
            If CronMsg.Cronometro = TimeSpan.Zero Then
                _IsCronReset = True
            End If
        End If

        Select Case CronMsg.Cron_MsgType
            Case Cron_Message_Types_ENUM.init
                ' Cron_Reset feeds a zero Time message back into this method, so the listener also
                ' receives that Time notification before this one.
                Cron_Reset()
                _NotifyDataReceivedSub(New commonObj.Cron_InfoData(commonObj.Cron_InfoData.eventTypeEnum.Cronometro, Me.CronTimer, Me.CronTimer, "", "", "", ""))
            Case Cron_Message_Types_ENUM.Time
                _CronTimer = CronMsg.Cronometro
                _NotifyDataReceivedSub(New commonObj.Cron_InfoData(Me.CronTimer))
            Case Cron_Message_Types_ENUM.Distacco
                _CronDistacco = CronMsg.Cronometro
                _NotifyDataReceivedSub(New commonObj.Cron_InfoData(commonObj.Cron_InfoData.eventTypeEnum.Distacco, Me.cronfinale, Me.CronDistacco, "", "", "", ""))
            Case Cron_Message_Types_ENUM.AuxTime
                ' Compare returns <= 0 once the gate set by the last StopEvent (now + 10 s) has
                ' passed.
                If DateTime.Compare(MinTimeToNextStart, Now) <= 0 Then
                    old_CronPassaggio = _CronPassaggio
                    _CronPassaggio = CronMsg.Cronometro
                    _Giro = CronMsg.Giro
                    _InfoToShow = InfoToShowEnum.Passaggio

                    ' A pass whose label is a whole number of track lengths also counts as a
                    ' completed lap.
                    If Me.isLapGiroDec Then 'è un nuovo giro
                        old_CronGiro = _CronGiro
                        _CronGiro = CronMsg.Cronometro
                        _LapCounter += 1
                    End If
                    ' Sets the display to hide 5 seconds after this pass. The final uses 7
                    ' seconds.
                    _HideAtTime = DateAdd("s", 5, Now)

                    _NotifyDataReceivedSub(New commonObj.Cron_InfoData(commonObj.Cron_InfoData.eventTypeEnum.Alfotocellula, Me.CronTimer, Me.cron_Passaggio, "", "", "", Me.giro_s))
                End If
            Case Cron_Message_Types_ENUM.LapTime
                If DateTime.Compare(MinTimeToNextStart, Now) <= 0 Then
                    old_CronGiro = _CronGiro
                    _Giro = CronMsg.Giro
                    _CronGiro = CronMsg.Cronometro
                    _InfoToShow = InfoToShowEnum.Giro
                    _HideAtTime = DateAdd("s", 5, Now)

                    _LapCounter += 1
                    ' The first lap sends SeriesLap without a difference, because no previous lap
                    ' time exists. From the second lap on, Lap includes the difference.
                    If LapCounter >= 2 Then
                        _NotifyDataReceivedSub(New commonObj.Cron_InfoData(commonObj.Cron_InfoData.eventTypeEnum.Lap, "", Me.cronGiro, Me.cronGiroDiff, Me.LapToGo_s, Me.LapCounter.ToString, Me.Laps.ToString))
                    Else
                        _NotifyDataReceivedSub(New commonObj.Cron_InfoData(commonObj.Cron_InfoData.eventTypeEnum.SeriesLap, "", Me.cronGiro, "", Me.LapToGo_s, _LapCounter.ToString, Me.Laps.ToString))
                    End If
                End If
            Case Cron_Message_Types_ENUM.other
            Case Cron_Message_Types_ENUM.StartEvent
                ' A new run clears the counters and times and stores the start time from the
                ' message. _CronDistacco is left as it was.
                If DateTime.Compare(MinTimeToNextStart, Now) <= 0 Then
                    'nuova corsa
                    _IsCronReset = False
                    _LapCounter = 0
                    _Giro = 0
                    _Isstarted = True
                    _isTempoFinale = False
                    _StartTime = CronMsg.Cronometro

                    _CronPassaggio = TimeSpan.Zero
                    old_CronPassaggio = _CronPassaggio
                    _CronGiro = _CronPassaggio
                    old_CronGiro = _CronPassaggio
                    _CronGiroRun = _CronPassaggio
                    old_CronGiroRun = _CronPassaggio
                    _CronFinale = _CronPassaggio
                    _InfoToShow = InfoToShowEnum.NoDisplay
                    _CronTimer = _CronPassaggio 'imposta x felicità cronometro
                    _NotifyDataReceivedSub(New commonObj.Cron_InfoData(commonObj.Cron_InfoData.eventTypeEnum.Running, Me.CronTimer, "", "", "", "", ""))

                    isFinaleShowed = False
                End If
            Case Cron_Message_Types_ENUM.Run_LapTime
                old_CronGiroRun = _CronGiroRun
                _CronGiroRun = CronMsg.Cronometro
            Case Cron_Message_Types_ENUM.StopEvent
                ' Pushes the gate 10 seconds ahead on every stop, including repeated ones, so
                ' start, pass and lap events in that window are dropped.
                MinTimeToNextStart = DateAdd("s", 10, Now)
                ' Only the first stop of a run fixes the final time. Later stops keep that time
                ' and report the latest Distacco value.
                If Not _isTempoFinale Then
                    _isTempoFinale = True
                    _CronFinale = CronMsg.Cronometro 'ricevon StopEvent

                    If _InfoToShow <> InfoToShowEnum.Finale Then
                        _InfoToShow = InfoToShowEnum.Finale
                        _HideAtTime = DateAdd("s", 7, Now)

                        _NotifyDataReceivedSub(New commonObj.Cron_InfoData(commonObj.Cron_InfoData.eventTypeEnum.Cron_Finished, Me.cronfinale, Me.CronDistacco, "", Me.velocità, "", ""))
                    End If
                Else
                    'SUBSEQ. STOP EVENT
                    _NotifyDataReceivedSub(New commonObj.Cron_InfoData(commonObj.Cron_InfoData.eventTypeEnum.Distacco, Me.cronfinale, Me.CronDistacco, "", Me.velocità, "", ""))
                End If
            Case Cron_Message_Types_ENUM.c_SingleStart_Laptime
            Case Cron_Message_Types_ENUM.c_Time_Continuous

        End Select


    End Sub

    Public Sub New(Source As String, CronData_Receive As commonObj.NotityInfoData, Cron_Parameter As String)
        Me.New(Source, CronData_Receive, Cron_Parameter, True)
    End Sub

    ''' <summary>
    ''' The callback must be assigned before Cron_Reset, because Cron_Reset sends a notification
    ''' through it. The source is created afterwards, so that reset never touches cron.
    ''' </summary>
    Public Sub New(Source As String, CronData_Receive As commonObj.NotityInfoData, Cron_Parameter As String, p_isCronSourceTimerTick As Boolean)
        _NotifyDataReceivedSub = CronData_Receive
        MinTimeToNextStart = Now

        isCronSourceTimerTick = p_isCronSourceTimerTick
        Cron_Reset()

        ' Matching ignores case. An unknown name falls back to the internal timer, as "TIMER"
        ' does.
        Select Case Source.ToUpper
            Case "TIMER"
                cron = New Cron_Source_Timer(AddressOf Cron_Data_Received, isCronSourceTimerTick)
            Case "REI2"
                cron = New Cron_Source_REI2(AddressOf Cron_Data_Received, Cron_Parameter)
            Case "RACETIME2"
                cron = New Cron_Source_RACETIME2(AddressOf Cron_Data_Received, Cron_Parameter)
            Case "FINISHLINK_TCPIP"
                cron = New Cron_Source_FINISHLINK_TCPIP(AddressOf Cron_Data_Received, Cron_Parameter)
            Case Else
                cron = New Cron_Source_Timer(AddressOf Cron_Data_Received, isCronSourceTimerTick)
        End Select

    End Sub


    ''' <summary>
    ''' A running race is stopped first, which also zeroes its times through Cron_Reset. The source
    ''' is started last, after every field it may report against is set.
    ''' </summary>
    Public Sub Cron_Start(p_Gara_Codice As String, p_Gara_Distanza As Integer, p_gara_CorsePassaArray As String(), p_lunghezza_Pista As Integer)
        'verifica se il cronometro è spento o acceso
        If _Isstarted Then
            Cron_Stop()
        End If

        _IsCronReset = False
        _isTempoFinale = False

        ' Clears any gate left by an earlier StopEvent, so the new race accepts events at once.
        MinTimeToNextStart = Now
        _LunghezzaPista = If(p_lunghezza_Pista = 0, k_LunghezzaPista_Indoor, p_lunghezza_Pista)
        _Isstarted = True
        _LapCounter = 0
        _gara_Codice = p_Gara_Codice
        _Distanza = p_Gara_Distanza
        _CorsePass = p_gara_CorsePassaArray
        Me.isFinaleShowed = False
        cron.Cronstart()
    End Sub

    Public Sub Cron_Stop()
        ' Does nothing when not started, so a second call neither stops the source nor resets
        ' again.
        If _Isstarted Then
            cron.CronStop()

            Cron_Reset()
            _Isstarted = False
            MinTimeToNextStart = Now
        End If

    End Sub

    Public Sub Cron_Pause()
        cron.CronPause()
    End Sub


    Public Sub CronResume()
        cron.CronResume()
    End Sub


    ''' <summary>
    ''' Zeroes every time, counter and pass number under a lock on this object. It then sends a zero
    ''' Time message through Cron_Data_Received, so the listener sees a cleared stopwatch. The
    ''' callback runs while the lock is held.
    ''' </summary>
    Public Sub Cron_Reset()
        SyncLock Me
            _Giro = 0
            _LapCounter = 0

            _CronPassaggio = TimeSpan.Zero
            old_CronPassaggio = _CronPassaggio
            _CronGiro = _CronPassaggio
            old_CronGiro = _CronPassaggio
            _CronGiroRun = _CronPassaggio
            old_CronGiroRun = _CronPassaggio
            _CronFinale = _CronPassaggio
            _CronDistacco = _CronPassaggio
            _CronTimer = _CronPassaggio

            Cron_Data_Received(New Cron_Message_Cronometro(_CronPassaggio))
        End SyncLock

    End Sub

    ''' <summary>
    ''' Formats hundredths when isCentesimi is true and tenths otherwise. Each unit gets its own
    ''' leading padding. For example, 65.432 s gives "     1:05.43" with hundredths and "
    ''' 1:05.4" with tenths.
    ''' </summary>
    Private Function format_Timespan(ByVal _Cronometro As TimeSpan, ByVal isCentesimi As Boolean) As String
        Dim c As Integer
        If isCentesimi Then
            ' Milliseconds \ 10 is at most 99, so the two-character Substring only trims nothing.
            c = _Cronometro.Milliseconds \ 10
            If _Cronometro.Days > 0 Then
                Return _Cronometro.Days.ToString("#0") & "," & _Cronometro.Hours.ToString("00") & ":" & _Cronometro.Minutes.ToString("00") & ":" & _Cronometro.Seconds.ToString("00") & "." & c.ToString("00").Substring(0, 2)
            ElseIf _Cronometro.Hours > 0 Then
                Return "  " & _Cronometro.Hours.ToString("#0") & ":" & _Cronometro.Minutes.ToString("00") & ":" & _Cronometro.Seconds.ToString("00") & "." & c.ToString("00").Substring(0, 2)
            ElseIf _Cronometro.Minutes > 0 Then
                Return "     " & _Cronometro.Minutes.ToString("#0") & ":" & _Cronometro.Seconds.ToString("00") & "." & c.ToString("00").Substring(0, 2)
            Else
                Return "        " & _Cronometro.Seconds.ToString("#0") & "." & c.ToString("00").Substring(0, 2)
            End If
        Else
            Dim d As Integer
            d = _Cronometro.Milliseconds \ 100
            c = d
            Dim m As String = c.ToString("0").Substring(0, 1)
            If _Cronometro.Days > 0 Then
                Return _Cronometro.Days.ToString("#0") & "," & _Cronometro.Hours.ToString("00") & ":" & _Cronometro.Minutes.ToString("00") & ":" & _Cronometro.Seconds.ToString("00") & "." & m
            ElseIf _Cronometro.Hours > 0 Then
                Return "  " & _Cronometro.Hours.ToString("#0") & ":" & _Cronometro.Minutes.ToString("00") & ":" & _Cronometro.Seconds.ToString("00") & "." & m
            ElseIf _Cronometro.Minutes > 0 Then
                Return "     " & _Cronometro.Minutes.ToString("#0") & ":" & _Cronometro.Seconds.ToString("00") & "." & m
            Else
                Return "        " & _Cronometro.Seconds.ToString("#0") & "." & m
            End If
        End If

    End Function

    Private disposedValue As Boolean = False        ' Per rilevare chiamate ridondanti

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the source only on an explicit Dispose, and only once.
        If Not Me.disposedValue Then
            If disposing Then
                Me.cron.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class

Public Class Cron_Message
    Private _Cron_msgType As Cron_Message_Types_ENUM

    Public ReadOnly Property Cron_MsgType As Cron_Message_Types_ENUM
        Get
            Return _Cron_msgType
        End Get
    End Property

    Public Sub New()
        ' Messages built without a type default to other, which Cron_Data_Received ignores.
        _Cron_msgType = Cron_Message_Types_ENUM.other
    End Sub

    Public Sub New(ByVal c As Cron_Message_Types_ENUM)
        _Cron_msgType = c
    End Sub
End Class

Public Class Cron_Message_Cronometro
    Inherits Cron_Message


    Private _Cronometro As TimeSpan
    Private _Giro As Integer

    Public ReadOnly Property Giro As Integer
        Get
            Return _Giro
        End Get
    End Property

    Public ReadOnly Property Cronometro As TimeSpan
        Get
            Return _Cronometro
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return format_Timespan(_Cronometro)
    End Function
    ''' <summary>
    ''' A message built from a time alone has type Time and pass 0. Cron_Reset relies on this to
    ''' send its zero timer.
    ''' </summary>
    Public Sub New(ByVal pCronometro As TimeSpan)
        Me.New(pCronometro, Cron_Message_Types_ENUM.Time)
    End Sub

    Public Sub New(ByVal CronString As String, ByVal c As Cron_Message_Types_ENUM)
        Me.New(getTimeSpanFromCronString(CronString), c)
    End Sub
    Public Sub New(ByVal CronString As String, ByVal c As Cron_Message_Types_ENUM, pGiro As Integer)
        Me.New(getTimeSpanFromCronString(CronString), c, pGiro)
    End Sub
    Public Sub New(ByVal pCronometro As TimeSpan, ByVal c As Cron_Message_Types_ENUM)
        Me.New(pCronometro, c, 0)
    End Sub

    Public Sub New(ByVal pCronometro As TimeSpan, ByVal c As Cron_Message_Types_ENUM, pGiro As Integer)
        MyBase.New(c)

        _Cronometro = pCronometro
        _Giro = pGiro
    End Sub


    ''' <summary>
    ''' Truncates to hundredths and pads to 13 characters, so 5.432 s gives "         5.43".
    ''' </summary>
    Private Function format_Timespan(ByVal _Cronometro As TimeSpan) As String
        If _Cronometro.Days > 0 Then
            Return _Cronometro.Days.ToString("#0") & "," & _Cronometro.Hours.ToString("00") & ":" & _Cronometro.Minutes.ToString("00") & ":" & _Cronometro.Seconds.ToString("00") & "." & (_Cronometro.Milliseconds \ 10).ToString("00")
        ElseIf _Cronometro.Hours > 0 Then
            Return "   " & _Cronometro.Hours.ToString("#0") & ":" & _Cronometro.Minutes.ToString("00") & ":" & _Cronometro.Seconds.ToString("00") & "." & (_Cronometro.Milliseconds \ 10).ToString("00")
        ElseIf _Cronometro.Minutes > 0 Then
            Return "      " & _Cronometro.Minutes.ToString("#0") & ":" & _Cronometro.Seconds.ToString("00") & "." & (_Cronometro.Milliseconds \ 10).ToString("00")
        Else
            Return "         " & _Cronometro.Seconds.ToString("#0") & "." & (_Cronometro.Milliseconds \ 10).ToString("00")
        End If
    End Function

    ''' <summary>
    ''' Reads fixed-width digits: hours at 0-1, minutes at 2-3, seconds at 4-5 and milliseconds at
    ''' 6-8. For example, "012345678" gives 1:23:45.678. A string shorter than 9 characters throws,
    ''' and characters after the ninth are ignored.
    ''' </summary>
    Public Shared Function getTimeSpanFromCronString(ByVal CronString As String) As TimeSpan
        Dim time1 As New TimeSpan(0, Integer.Parse(CronString.Substring(0, 2)), Integer.Parse(CronString.Substring(2, 2)), Integer.Parse(CronString.Substring(4, 2)), Integer.Parse(CronString.Substring(6, 3)))

        getTimeSpanFromCronString = time1
    End Function

End Class

''' <summary>
''' A timing source read over a serial port. Subclasses parse each received string in ProcessBuffer
''' and may send the request strings through COM_WriteLine. The port is opened inside the
''' constructor, so it is open as soon as the object exists.
''' </summary>
Public MustInherit Class Cron_Source_ComPort232
    Inherits Cron_Source

    Private Bff As String
    Private _Serialport As rs232Interface
    Protected ReqStartCronString As String = ""
    Protected ReqStopCronString As String
    Protected ReqStatusCronString As String
    Protected ReqRepeatCronString As String
    Protected ReqResetCronString As String
    Protected ReqStaticDataCronString As String

    Protected MustOverride Function ProcessBuffer(ByVal bffmsg As String) As Cron_Message

    Public Sub New(ByVal CronData_Receive As Cron_Data.CronDataReady, ByVal Cron_Port_ProviderSettings As String)
        MyBase.New(CronData_Receive)

        ' Mono's SerialPort raises no DataReceived and refuses ReceivedBytesThreshold, so under Mono
        ' the Rs232 class, which polls the port, reads it.
        _Serialport = New rs232Interface(AddressOf datareceive, Type.GetType("Mono.Runtime") Is Nothing)
        iCron_Open(Cron_Port_ProviderSettings)

    End Sub

    Protected Overrides Sub iCron_Open(ByVal OpenParms As String)
        _Serialport.open(OpenParms)
    End Sub

    Protected Overrides Sub iCron_Close()
        _Serialport.close()
    End Sub


    ''' <summary>
    ''' Keeps the raw string for RawData, then forwards only parsed messages that are not Nothing
    ''' and whose type has numeric value 0 excluded.
    ''' </summary>
    Private Sub datareceive(s As String) 'provvisoria
        _RawData = s
        Dim A As Cron_Message = ProcessBuffer(s)
        If A IsNot Nothing Then
            If CInt(A.Cron_MsgType) <> 0 Then
                Data_Received(A)
            End If
        End If
    End Sub

    Protected Sub COM_WriteLine(ByVal bff As String)
        If Not _Serialport.Write(bff) Then
        End If
    End Sub

    Private disposedValue As Boolean = False        ' Per rilevare chiamate ridondanti

    ' IDisposable
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If Not Me.disposedValue Then
            If disposing Then

            End If
            ' The port is closed whether or not disposing is true, and only the first time.
            iCron_Close()
        End If
        Me.disposedValue = True
    End Sub
End Class

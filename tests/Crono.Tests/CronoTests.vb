Imports System.Reflection
Imports System.Threading
Imports Ev = commonObj.Cron_InfoData.eventTypeEnum

''' <summary>
''' Each test builds a Cronometraggio that sends its events to Receive. It then drives one source
''' (the running timer, a TCP peer, or a serial line fed by hand) and checks the events and clock
''' text that come back.
''' </summary>
Public Class CronoTests
    ''' <summary>
    ''' xunit makes a new instance for each test, so this list holds only the events of the test
    ''' that is running.
    ''' </summary>
    Private ReadOnly got As New List(Of commonObj.Cron_InfoData)
    Private Sub Receive(d As commonObj.Cron_InfoData)
        ' Sources may call Receive from their own threads, so the add takes the same lock that
        ' Shown reads under.
        SyncLock got : got.Add(d) : End SyncLock
    End Sub
    ' The events the overlay reacts to (every one but the running clock), waiting up to 5 s for n.
    Private Function Shown(n As Integer) As List(Of commonObj.Cron_InfoData)
        ' Fifty polls 100 ms apart make up the 5 s, and each poll filters the list afresh.
        For i = 1 To 50
            SyncLock got
                Dim l = got.FindAll(Function(d) d.EventType <> Ev.TempoaCorrere)
                ' On the 50th poll the list is returned even if it is short, so a failing assert
                ' shows what did arrive rather than failing on Nothing.
                If l.Count >= n Or i = 50 Then Return l
            End SyncLock
            ' The sleep is outside the lock, so Receive is not held up while the test waits.
            Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    <Fact> Public Sub Timer_RunsStopsAndResets_AsTelneRexDrivesIt()
        Dim p As New commonObj.Prm_OpzioniCronometro()
        Dim c As New Cronometraggio(p.Cron_ProviderName, AddressOf Receive, p.Cron_ProviderSettings)
        c.Cron_Start("G1", 800, New String() {"200", "400"}, 400)
        ' Tick is called by hand after each wait, so the clock text only changes here. The 0.3 to
        ' 3.0 s range leaves room for scheduling delay after the 0.4 s sleep, and Val reads the
        ' number from the trimmed text.
        Thread.Sleep(400) : c.Tick()
        Assert.InRange(CDbl(Val(c.CronTimer.Trim)), 0.3, 3.0)
        ' The last event received carries the same text, so Tick both updates CronTimer and
        ' reports it.
        Assert.Equal(c.CronTimer, got(got.Count - 1).Cronometro)
        ' Reset zeroes the clock but leaves it running: 200 ms and a Tick later it is no longer
        ' 0.0. After Stop it stays at 0.0, and the last event says so too.
        c.Cron_Reset()
        Assert.Equal("0.0", c.CronTimer.Trim)
        Thread.Sleep(200) : c.Tick()
        Assert.NotEqual("0.0", c.CronTimer.Trim)
        c.Cron_Stop()
        Thread.Sleep(200) : c.Tick()
        Assert.Equal("0.0", c.CronTimer.Trim)
        Assert.Equal("0.0", got(got.Count - 1).Cronometro.Trim)
    End Sub

    <Fact> Public Sub FinishLink_FramesFromTcpPeer_BecomeOverlayEvents()
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Binding to port 0 lets the system pick a free port. The port is released at once, so the
        ' FINISHLINK_TCPIP source can listen on it and the test can connect as its peer.
        free.Start() : Dim port = CType(free.LocalEndpoint, Net.IPEndPoint).Port : free.Stop()
        Dim p As New commonObj.Prm_OpzioniCronometro()
        ' These are set before Cron_ProviderSettings is read, so the settings passed on can carry
        ' the chosen port.
        p.Cron_ProviderIndex = 4 : p.Ip_port = port
        Dim c As New Cronometraggio("FINISHLINK_TCPIP", AddressOf Receive, p.Cron_ProviderSettings)
        c.Cron_Start("G1", 800, New String() {"200", "400"}, 400)
        Using peer As New Net.Sockets.TcpClient("127.0.0.1", port)
            Dim eom = ChrW(TCP_Connection_Buffer_EOL.EOM)
            ' Frames are written with '|' for readability, then each '|' is swapped for the EOM
            ' byte the buffer splits on. Times read as hours, minutes, seconds and thousandths:
            ' 000105230 is 00:01:05.230, shown as 1:05.23, and 000210500 is shown as 2:10.50.
            Dim b = Text.Encoding.UTF8.GetBytes("StartEvent,000000000|LapTime,000105230,1|8,000210500|")
            For i = 0 To b.Length - 1
                If b(i) = AscW("|"c) Then b(i) = TCP_Connection_Buffer_EOL.EOM
            Next
            peer.GetStream().Write(b, 0, b.Length)
            ' The socket data is handled on another thread, hence the wait for three events.
            Dim l = Shown(3)
            Assert.Equal({Ev.start_event, Ev.giro_Event, Ev.stp_event}, l.ConvertAll(Function(d) d.EventType).ToArray())
            Assert.Equal("1:05.23", l(1).Parziale.Trim)
            Assert.Equal("2:10.50", l(2).Cronometro.Trim)
        End Using
        c.Dispose()
    End Sub

    <Fact> Public Sub Timer_SendsOneStop_AtSeventySeconds()
        Dim c As New Cronometraggio("TIMER", AddressOf Receive, "")
        c.Cron_Start("G1", 800, New String() {"200", "400"}, 400)
        Dim nf = BindingFlags.NonPublic Or BindingFlags.Instance
        ' The timer source's private start time is set 69.6 s back, then 30 ticks about 19 ms
        ' apart take the elapsed time past 70 s (69.6 + 0.57). Several ticks fall after 70 s, yet
        ' exactly one stop must come out.
        GetType(Cron_Source_Timer).GetField("sts", nf).SetValue(GetType(Cronometraggio).GetField("cron", nf).GetValue(c), Now.AddSeconds(-69.6))
        For i = 1 To 30
            c.Tick() : Thread.Sleep(19)
        Next
        Assert.Equal({Ev.stp_event}, Shown(1).ConvertAll(Function(d) d.EventType).ToArray())
    End Sub

    <Fact> Public Sub FinishLink_PassBeforeCronStart_ShowsThePassNumber()
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start() : Dim port = CType(free.LocalEndpoint, Net.IPEndPoint).Port : free.Stop()
        Dim p As New commonObj.Prm_OpzioniCronometro()
        p.Cron_ProviderIndex = 4 : p.Ip_port = port
        Dim c As New Cronometraggio("FINISHLINK_TCPIP", AddressOf Receive, p.Cron_ProviderSettings)
        Using peer As New Net.Sockets.TcpClient("127.0.0.1", port)
            Dim b = Text.Encoding.UTF8.GetBytes("AuxTime,000031100,1|")
            b(b.Length - 1) = TCP_Connection_Buffer_EOL.EOM
            peer.GetStream().Write(b, 0, b.Length)
            Dim l = Shown(1)
            ' A pass that arrives before Cron_Start still reaches the overlay, with the frame's
            ' trailing 1 as its number.
            Assert.Equal({Ev.passaggio_Event}, l.ConvertAll(Function(d) d.EventType).ToArray())
            Assert.Equal("1", l(0).Passaggio_Distanza)
        End Using
        c.Dispose()
    End Sub

    ' A serial source with its port left out: lines go through rs232Interface's line assembly,
    ' the source's parser and Cronometraggio, as they do from the port.
    Private Function SerialLine(kind As Type) As Action(Of String)
        Dim nf = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim c As New Cronometraggio("TIMER", AddressOf Receive, "")
        ' GetUninitializedObject makes the source without running its constructor, so no port is
        ' opened. Its Data_Received is then pointed at Cronometraggio's private handler, and it
        ' replaces the timer source in cron.
        Dim src = Runtime.Serialization.FormatterServices.GetUninitializedObject(kind)
        GetType(Cron_Source).GetField("Data_Received", nf).SetValue(src, [Delegate].CreateDelegate(GetType(Cron_Data.CronDataReady), c, GetType(Cronometraggio).GetMethod("Cron_Data_Received", nf)))
        GetType(Cronometraggio).GetField("cron", nf).SetValue(c, src)
        ' Cron_Start comes after the swap, so it goes to the serial source now in cron.
        c.Cron_Start("G1", 800, New String() {"200", "400"}, 400)
        Dim rs As New rs232Interface([Delegate].CreateDelegate(GetType(data_msg232Ready), src, GetType(Cron_Source_ComPort232).GetMethod("datareceive", nf)), True)
        ' Each call pushes text into rs232Interface's private buffer as if it had come from the
        ' port, so line splitting happens there.
        Return Sub(s) GetType(rs232Interface).GetMethod("addtobuffer", nf).Invoke(rs, {s})
    End Function

    Private Shared Function Rei(channel As String, logical As String, t As String) As String
        ' Each call gives one frame: a leading Chr(16), fixed fields, the channel, the logical
        ' number, "1", the nine-digit time, a date and CRLF.
        Return Chr(16) & "00000" & "000001" & "00012" & "001001" & channel & logical & "1" & t & " 15122026" & vbCrLf
    End Function

    <Fact> Public Sub Rei2_ExtendedFrames_GivePassLapAndFinal()
        Dim feed = SerialLine(GetType(Cron_Source_REI2))
        ' All four frames come in one chunk and must be split at each CRLF. Channels 000, 016, 001
        ' and 015 give start, pass, lap and stop, and 000031100 shows as 31.10.
        feed(Rei("000", "000", "000000000") & Rei("016", "201", "000031100") & Rei("001", "000", "000105230") & Rei("015", "000", "000210500"))
        Dim l = Shown(4)
        Assert.Equal({Ev.start_event, Ev.passaggio_Event, Ev.giro_Event, Ev.stp_event}, l.ConvertAll(Function(d) d.EventType).ToArray())
        Assert.Equal("31.10", l(1).Parziale.Trim)
        Assert.Equal("200 M.", l(1).Passaggio_Distanza)
        Assert.Equal("1:05.23", l(2).Parziale.Trim)
        Assert.Equal("2:10.50", l(3).Cronometro.Trim)
    End Sub

    <Fact> Public Sub RaceTime2_Frames_GiveLapAndFinal_AfterAnEmptyLine()
        Dim feed = SerialLine(GetType(Cron_Source_RACETIME2))
        ' The leading CR puts an empty line first, and the last frame comes in a second call. Each
        ' frame is a three-digit counter (000 start, 001 lap, 999 final) followed by the time: 001
        ' with 00:01:05.230 gives lap 1:05.23.
        feed(vbCr & "001. 00000:00:00.000  " & vbCr & "001. 00100:01:05.230  " & vbCr)
        feed("001. 99900:02:10.500  " & vbCr)
        Dim l = Shown(3)
        Assert.Equal({Ev.start_event, Ev.giro_Event, Ev.stp_event}, l.ConvertAll(Function(d) d.EventType).ToArray())
        Assert.Equal("1:05.23", l(1).Parziale.Trim)
        Assert.Equal("2:10.50", l(2).Cronometro.Trim)
    End Sub
End Class

''' <summary>
''' Simulated timing source that produces a scripted sequence of readings from the wall clock.
''' Timer_Tick runs every 19 ms from its own Threading.Timer; when tick mode is enabled no timer
''' exists and nothing here calls it. Each active tick measures the time since iCron_Start. It sends
''' lap, pass and aux events at fixed seconds and a stop at 70 s, then always a plain time reading.
''' </summary>
Public Class Cron_Source_Timer
    Inherits Cron_Source

    Dim sts As DateTime
    Dim Timersource As Threading.Timer = Nothing
    Dim m_giro As Integer
    Dim isdisabledTick As Boolean
    Dim isstarted As Boolean = False
    Dim isTickEnabled As Boolean = False
    Dim ts_oldaux As Integer = 0
    Dim ts_oldGiro As Integer = 0
    Dim ts_oldPassaggio As Integer = 0

    ''' <summary>
    ''' The timer is created with an infinite due time, so it does not fire until iCron_Start; with
    ''' ticking enabled no timer is created at all.
    ''' </summary>
    Public Sub New(ByVal CronData_Receive As Cron_Data.CronDataReady, ByVal p_isTickEnabled As Boolean)
        MyBase.New(CronData_Receive)

        Cron_Source_Type = "TIMER"
        isTickEnabled = p_isTickEnabled

        If Not isTickEnabled Then
            Timersource = New Threading.Timer(New Threading.TimerCallback(AddressOf Timer_Tick), Nothing, Threading.Timeout.Infinite, 1000)
        End If

    End Sub

    Protected Overrides Sub iCron_Start()
        IsPaused = False

        sts = Now()
        m_giro = 0
        isstarted = True
        ' Fires at once, then every 19 ms, so each whole second is seen by many ticks.
        If Not isTickEnabled Then Timersource.Change(0, 19)
        ts_oldaux = 0
        ts_oldGiro = 0
        ts_oldPassaggio = 0
        isdisabledTick = False
    End Sub

    Protected Overrides Sub iCron_Stop()
        isstarted = False
    End Sub

    Sub Timer_Tick()
        If isdisabledTick = False Then
            Dim mytimespan As TimeSpan = Now().Subtract(sts)

            ' After 110 s the tick shuts itself off until the next start resets isdisabledTick.
            If mytimespan.TotalSeconds > 110 Then
                If Not isTickEnabled Then Timersource.Change(Threading.Timeout.Infinite, Threading.Timeout.Infinite)
                isdisabledTick = True
            End If
            If mytimespan.TotalSeconds > 80 And mytimespan.TotalSeconds < 90 Then
                mytimespan = New TimeSpan(0)
            End If
            If isstarted Then
                ' The implicit conversion rounds the seconds, so a tick at 29.7 s counts as 30;
                ' the ts_old fields then stop the event from repeating on later ticks within the
                ' same second.
                Dim tempos As Integer = mytimespan.TotalSeconds

                _RawData = mytimespan.TotalMilliseconds.ToString
                Select Case tempos
                    Case 10, 30, 50

                        If ts_oldGiro <> tempos Then
                            ' Example: at 29.7 s with ts_oldGiro 10, a LapTime of 29.823 s goes
                            ' out with m_giro 1, and m_giro then becomes 2.
                            mytimespan = mytimespan.Add(New TimeSpan(0, 0, 0, 0, 123))

                            Data_Received(New Cron_Message_Cronometro(mytimespan, Cron_Message_Types_ENUM.LapTime, m_giro))

                            ts_oldGiro = tempos
                            m_giro += 1
                        End If
                    Case 16, 36, 56

                        If ts_oldPassaggio <> tempos Then
                            mytimespan = mytimespan.Add(New TimeSpan(0, 0, 0, 0, 222))

                            Data_Received(New Cron_Message_Cronometro(mytimespan, Cron_Message_Types_ENUM.Run_LapTime, m_giro))
                            ts_oldPassaggio = tempos
                        End If
                    Case 20, 40, 60
                        If ts_oldaux <> tempos Then
                            mytimespan = mytimespan.Add(New TimeSpan(0, 0, 0, 0, 111))

                            Data_Received(New Cron_Message_Cronometro(mytimespan, Cron_Message_Types_ENUM.AuxTime, m_giro))
                            ts_oldaux = tempos
                        End If
                    ' The stop right after this event ends the script, so it is sent only once.
                    Case 70
                        Data_Received(New Cron_Message_Cronometro(mytimespan, Cron_Message_Types_ENUM.StopEvent))
                        iCron_Stop()

                    Case Is > 70
                        Data_Received(New Cron_Message_Cronometro(mytimespan, Cron_Message_Types_ENUM.Distacco))

                End Select
                If mytimespan.TotalSeconds > 70 Then
                    iCron_Stop()
                End If
            End If
            ' This reading goes out on every tick that is not disabled, even after stop; between
            ' 80 and 90 s it carries zero.
            Data_Received(New Cron_Message_Cronometro(mytimespan))

        End If

    End Sub


End Class

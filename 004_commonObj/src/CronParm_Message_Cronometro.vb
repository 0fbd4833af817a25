' Carries one stopwatch reading and renders it as text. The reading is a message type, the elapsed
' TimeSpan and a lap or pass number. ToString passes the stored span to format_Timespan, which
' drops leading units that are zero. The shared getTimeSpanFromCronString builds a TimeSpan back
' from a fixed-width digit string.
Imports commonObj.Cron_InfoData
Public Class CronParm_Message_Cronometro
    Private _msgType As Cron_Message_Types_ENUM
    Private _Cronometro As System.TimeSpan ' prende il valore del cronometro
    Private _Giro As Integer 'prende il valore del giro o del passaggio
    Public ReadOnly Property Giro() As Integer
        Get
            Return _Giro
        End Get
    End Property
    Public ReadOnly Property Cronometro As TimeSpan
        Get
            Return _Cronometro
        End Get
    End Property
    Overrides Function toString() As String
        Return format_Timespan(_Cronometro)
    End Function
    Public Sub New(ByVal p_msgType As Integer, ByVal p_Cronometro As System.TimeSpan, ByVal p_Giro As Integer)
        _Giro = p_Giro
        _msgType = p_msgType
        _Cronometro = p_Cronometro
    End Sub

    ''' <summary>
    ''' Leads with the largest non-zero unit among days, hours and minutes, then uses fixed
    ''' two-digit fields. Hundredths come from Milliseconds / 10, rounded by CInt and capped at 99,
    ''' so 996 ms gives CInt(99.6) = 100 and prints 99. Example: 1 h 2 min 3.456 s gives
    ''' "1:02:03.46", and 5.2 s gives "5.20".
    ''' </summary>
    Private Function format_Timespan(ByVal _Cronometro As System.TimeSpan) As String
        Dim t As String
        If _Cronometro.Days > 0 Then
            t = _Cronometro.Days.ToString("#0") & "," &
                _Cronometro.Hours.ToString("00") & ":" &
                _Cronometro.Minutes.ToString("00") & ":" &
                _Cronometro.Seconds.ToString("00") & "." & Math.Min(CInt(_Cronometro.Milliseconds / 10), 99).ToString("00")
        Else
            If _Cronometro.Hours > 0 Then
                t = _Cronometro.Hours.ToString("#0") & ":" &
                _Cronometro.Minutes.ToString("00") & ":" &
                _Cronometro.Seconds.ToString("00") & "." & Math.Min(CInt(_Cronometro.Milliseconds / 10), 99).ToString("00")
            Else
                If _Cronometro.Minutes > 0 Then
                    t = _Cronometro.Minutes.ToString("#0") & ":" &
                        _Cronometro.Seconds.ToString("00") & "." & Math.Min(CInt(_Cronometro.Milliseconds / 10), 99).ToString("00")
                Else
                    t = _Cronometro.Seconds.ToString("#0") & "." & Math.Min(CInt(_Cronometro.Milliseconds / 10), 99).ToString("00")
                End If
            End If

        End If
        Return t
    End Function

    ''' <summary>
    ''' Reads HHMMSSmmm by position: characters 0–1 are hours, 2–3 minutes, 4–5 seconds and 6–8
    ''' milliseconds, so "012345678" gives 01:23:45.678. Fewer than nine characters make Substring
    ''' throw, and non-digits make Integer.Parse throw.
    ''' </summary>
    Public Shared Function getTimeSpanFromCronString(ByVal CronString As String) As TimeSpan
        Return New TimeSpan(0, Integer.Parse(CronString.Substring(0, 2)),
                                   Integer.Parse(CronString.Substring(2, 2)),
                                   Integer.Parse(CronString.Substring(4, 2)),
                                   Integer.Parse(CronString.Substring(6, 3)))
    End Function

End Class

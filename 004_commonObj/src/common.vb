''' <summary>
''' Shared formatting helpers turn a whole number of seconds into H:MM:SS, M:SS or plain seconds.
''' convert_Distacco formats the gap to a reference time the same way, behind a prefix. The class
''' also holds a layer count constant, the layer slot enum with alias names, and the text scroll
''' directions.
''' </summary>
Public Class common
    Public Const Num_Layers As Integer = 8

    Public Shared Function convert_Secondi2Tempo(ByVal secondi As Integer) As String
        Dim s_min As String = ""
        Dim hours As Integer
        Dim minuti As Integer
        ' Integer division splits the total: 3725 gives 1 hour, 2 minutes and 5 seconds, shown as
        ' "1:02:05"; 65 gives "1:05"; 7 gives "7". Leading units that are zero are dropped, and
        ' the first shown unit has no padding.
        hours = secondi \ 3600
        minuti = (secondi - (hours * 3600)) \ 60
        secondi = secondi - (hours * 3600) - (minuti * 60)
        If hours > 0 Then
            Return hours.ToString("0") & ":" & minuti.ToString("00") & ":" & secondi.ToString("00")
        Else
            If minuti > 0 Then
                Return minuti.ToString("#0") & ":" & secondi.ToString("00")
            Else
                Return secondi.ToString("#0")
            End If
        End If
    End Function

    Public Shared Function convert_Distacco(ByVal secondi As Integer,
                                         ByVal secondi_primo As Integer,
                                         ByVal prefixChar As String) As String
        Dim dist As Integer
        ' Example: 130 against 100 with prefix "+" gives "+30", and 190 against 100 gives "+1:30".
        dist = secondi - secondi_primo
        Return prefixChar & convert_Secondi2Tempo(dist)
    End Function

    Public Enum Layer_Controllers
        Layer_Cron
        Layer_Rek
        Layer_Ticker
        Layer_Main
        Layer_Lower
        Layer_Upper
        Layer_Generic
        Layer_Strada
        Layer_Left
        ' The names the output library uses for the same slots.
        Crono = Layer_Cron
        REK = Layer_Rek
        Ticker = Layer_Ticker
        Main = Layer_Main
        Lower = Layer_Lower
        Upper = Layer_Upper
        Generic = Layer_Generic
        StradaBox = Layer_Strada
        Left = Layer_Left
    End Enum

    Public Enum TextScroll_Direction_Enum
        none
        Left
        Right
        Up
        Down
    End Enum

End Class

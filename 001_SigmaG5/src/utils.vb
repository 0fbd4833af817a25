''' <summary>
''' Converts fixed-layout date and time strings into a DateTime, and applies the user's case setting
''' to text. The one-argument overload passes an empty time, which gives midnight.
''' </summary>
Public Class utils
    Public Shared Function getdateFormDataOraString(ByVal data As String) As DateTime
        Return getdateFormDataOraString(data, "")
    End Function
    Public Shared Function getdateFormDataOraString(ByVal data As String, ByVal ora As String) As DateTime
        Dim aa As Integer
        Dim mm As Integer
        Dim gg As Integer

        Dim h As Integer = 0
        Dim mi As Integer = 0
        ' Only a 10-character string is split, by position: characters 0-1 give the day, 3-4 the
        ' month and 6-9 the year, so separators are never checked. Any other length falls back to
        ' day 1, month 1, year 2900.
        If data.Length = 10 Then
            aa = Integer.Parse(data.Substring(0, 2))
            mm = Integer.Parse(data.Substring(3, 2))
            gg = Integer.Parse(data.Substring(6, 4))
        Else
            aa = 1
            mm = 1
            gg = 2900
        End If

        ' The time is read as hours and minutes only when it is exactly 5 characters after
        ' trimming. Otherwise it is midnight, and seconds are always zero.
        ora = ora.Trim
        If ora.Length = 5 Then
            h = Integer.Parse(ora.Substring(0, 2))
            mi = Integer.Parse(ora.Substring(3, 2))
        Else
            h = 0
            mi = 0
        End If

        Return New DateTime(gg, mm, aa, h, mi, 0)
    End Function
    ''' <summary>
    ''' Riceve in input una stringa e la restituisce in formato UPPER o invariata, tiene conto della eventuale scelta impostata dall'utente 
    ''' </summary>
    Public Shared Function GetNCDefFmt(ByVal s As String) As String
        ' The setting does not lower-case anything. When it is on, the text is returned in its
        ' original case.
        If My.Settings.ForceLowerCase Then Return s
        Return s.ToUpper
    End Function
End Class

''' <summary>
''' Builds a Date from DD/MM/YYYY text and optional HH:MM text by reading digits at fixed positions,
''' without checking the separators. Date text whose length is not 10 falls back to day 1, month 1,
''' year 2900. Time text whose trimmed length is not 5 gives 00:00, and the one-argument overload
''' passes empty time text.
''' </summary>
Public Class utils
    ''' <summary>
    ''' INPUT string su data in formato DD/MM/YYYY
    ''' </summary>
    Public Shared Function getdateFormDataOraString(ByVal data As String) As Date
        Return getdateFormDataOraString(data, "")
    End Function
    ''' <summary>
    ''' INPUT string data formato DD/MM/YYYY, data string formato HH:MM
    ''' </summary>
    Public Shared Function getdateFormDataOraString(
                           ByVal data As String,
                           ByVal ora As String) As Date

        Dim giorno As Integer
        Dim mese As Integer
        Dim anno As Integer

        Dim hh As Integer
        Dim mi As Integer

        ' Day comes from characters 0–1, month from 3–4 and year from 6–9; Length is compared with
        ' "10" converted to a number.
        If data.Length = "10" Then
            giorno = Integer.Parse(data.Substring(0, 2))
            mese = Integer.Parse(data.Substring(3, 2))
            anno = Integer.Parse(data.Substring(6, 4))
        Else
            giorno = 1
            mese = 1
            anno = 2900
        End If


        ora = ora.Trim

        If ora.Length = 5 Then
            hh = Integer.Parse(ora.Substring(0, 2))
            mi = Integer.Parse(ora.Substring(3, 2))
        Else
            hh = 0
            mi = 0
        End If

        ' Digits that form no valid date or time, such as month 13 or hour 25, make this
        ' constructor throw ArgumentOutOfRangeException. Non-digits fail earlier, in
        ' Integer.Parse.
        Return New Date(anno, mese, giorno, hh, mi, 0)

    End Function
End Class

''' <summary>
''' Orders IndiceGara items by description, code, start time, end time or next-event time. The rule
''' is chosen by the integer passed at construction, matched against enumSortOrder. Start times and
''' next-event times at exactly 00:00 are treated as 23:59:59 of the same day, while end times are
''' compared as stored. Any comparison where either code is "308" is also written to the console.
''' </summary>
Public Class IndiceGara_Sort
	Implements System.Collections.Generic.IComparer(Of IndiceGara)

    Public Enum enumSortOrder
        alfabetico = 0
        dataoraStart = 1
        dataoraEnd = 2
        dataoranext = 3
        codice = 4
    End Enum

    Private Const PadChars As Integer = 10
    Private _TipoGara As String
	''' <summary>
	''' The mode is kept as a plain Int32, so a value outside enumSortOrder reaches Case Else and
	''' sorts by description.
	''' </summary>
	Private _lngCompType As Int32

	Sub New(ByVal xlngCompType As Integer)
		_lngCompType = xlngCompType
	End Sub

	Public Overloads Function Compare(ByVal x As IndiceGara, ByVal y As IndiceGara) As Integer Implements IComparer(Of IndiceGara).Compare
		Dim Val As Int32 = 0

		Select Case _lngCompType
			Case enumSortOrder.dataoraStart

                Dim x_DataOraStart As Date
                Dim y_DataOraStart As Date

                ' A start at exactly 00:00 counts as 23:59:59 that same day, so it
                ' sorts after the day's timed events.
                If x.DataOraStart.Hour = 0 And x.DataOraStart.Minute = 0 Then
                    x_DataOraStart = New Date(x.DataOraStart.Year, x.DataOraStart.Month, x.DataOraStart.Day, 23, 59, 59)
                Else
                    x_DataOraStart = x.DataOraStart
                End If

                If y.DataOraStart.Hour = 0 And y.DataOraStart.Minute = 0 Then
                    y_DataOraStart = New Date(y.DataOraStart.Year, y.DataOraStart.Month, y.DataOraStart.Day, 23, 59, 59)
                Else
                    y_DataOraStart = y.DataOraStart
                End If

                Val = x_DataOraStart.CompareTo(y_DataOraStart)

            Case enumSortOrder.dataoraEnd
                Dim x_DataOraStart As Date
                Dim y_DataOraStart As Date

                ' End times get no midnight adjustment, so an end at 00:00 sorts before every
                ' other end on that day.
                x_DataOraStart = x.DataOraEnd
                y_DataOraStart = y.DataOraEnd


                Val = x_DataOraStart.CompareTo(y_DataOraStart)

            Case enumSortOrder.codice
                ' Leading blanks are ignored, and the codes compare as text, so "10" sorts before
                ' "9".
                Val = x.codice.TrimStart().CompareTo(y.codice.TrimStart())

            Case enumSortOrder.alfabetico
                Val = x.descrizione.TrimStart().CompareTo(y.descrizione.TrimStart())
            Case enumSortOrder.dataoranext
                Dim x_DataOraStart As Date
                Dim y_DataOraStart As Date

                ' Applies the same midnight rule to DataNextEvento. Only hour and minute are
                ' checked, so an event at 00:00:30 is also moved, and it then sorts after one at
                ' 18:00 on the same day.
                If x.DataNextEvento.Hour = 0 And x.DataNextEvento.Minute = 0 Then
                    x_DataOraStart = New Date(x.DataNextEvento.Year, x.DataNextEvento.Month, x.DataNextEvento.Day, 23, 59, 59)
                Else
                    x_DataOraStart = x.DataNextEvento
                End If

                If y.DataNextEvento.Hour = 0 And y.DataNextEvento.Minute = 0 Then
                    y_DataOraStart = New Date(y.DataNextEvento.Year, y.DataNextEvento.Month, y.DataNextEvento.Day, 23, 59, 59)
                Else
                    y_DataOraStart = y.DataNextEvento
                End If

                Val = x_DataOraStart.CompareTo(y_DataOraStart)

            Case Else
                Val = x.descrizione.TrimStart().CompareTo(y.descrizione.TrimStart())
        End Select

        ' This only writes to the console; the value returned is not changed.
        If x.codice = "308" Or y.codice = "308" Then
            Console.WriteLine(x.codice & " - " & y.codice & " - " & x.DataNextEvento & " - " & y.DataNextEvento & " - " & Val)
        End If

        Compare = Val
    End Function

End Class

''' <summary>
''' Orders IndiceGara entries in one of four ways, chosen by the integer passed to the constructor
''' and matching enumSortOrder values; unknown values sort by description.
''' </summary>
Public Class IndiceGara_Sort
    Implements IComparer(Of IndiceGara)
    ' we will call this class with Array.Sort()
    Private Const PadChars As Integer = 10
    Private _TipoGara As String
    Private _lngCompType As Integer
    Public Enum enumSortOrder
        alfabetico
        dataoraStart
        dataoraEnd
        dataoranext
    End Enum

    Public Sub New(xlngCompType As Integer)
        _lngCompType = xlngCompType
    End Sub
    Public Function Compare(x As IndiceGara, y As IndiceGara) As Integer Implements IComparer(Of IndiceGara).Compare


        Select Case _lngCompType
            Case enumSortOrder.dataoraStart
                'tolgo secondi

                Dim x1 As String = x.DataOraStart.ToString("HHmm")
                Dim y1 As String = y.DataOraStart.ToString("HHmm")
                If x.DataOraStart.ToString("HHmm") = "0000" Then
                    x1 = "____"
                End If
                If y.DataOraStart.ToString("HHmm") = "0000" Then
                    y1 = "____"
                End If

                Return String.Compare(x1, y1)
            Case enumSortOrder.dataoraEnd
                Return DateTime.Compare(x.DataOraEnd, y.DataOraEnd)
            Case enumSortOrder.alfabetico
                ' Leading spaces are ignored, so indented descriptions sort by their first visible
                ' character.
                Return String.Compare(x.descrizione.TrimStart, y.descrizione.TrimStart)
            Case enumSortOrder.DataOraNext
                Dim x1 As DateTime
                Dim y1 As DateTime
                ' An hour and minute of zero counts as no time given and becomes 23:59:59 that
                ' day, so an entry at 00:00 sorts after one at 09:30 on the same date; seconds are
                ' not checked.
                If x.DataNextEvento.Hour = 0 And x.DataNextEvento.Minute = 0 Then
                    x1 = New DateTime(x.DataNextEvento.Year, x.DataNextEvento.Month, x.DataNextEvento.Day, 23, 59, 59)
                Else
                    x1 = x.DataNextEvento
                End If
                If y.DataNextEvento.Hour = 0 And y.DataNextEvento.Minute = 0 Then
                    y1 = New DateTime(y.DataNextEvento.Year, y.DataNextEvento.Month, y.DataNextEvento.Day, 23, 59, 59)
                Else
                    y1 = y.DataNextEvento

                End If
                Return DateTime.Compare(x1, y1)
            Case Else
                ' default sorting
                Return String.Compare(x.descrizione.TrimStart, y.descrizione.TrimStart)
        End Select
    End Function

End Class

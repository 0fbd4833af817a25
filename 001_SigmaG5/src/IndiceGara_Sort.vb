''' <summary>
''' Class Provided to struct ListaGare ordered by date e so.
''' </summary>
''' <remarks></remarks>
Public Class IndiceGara_Sort
    Implements IComparer(Of IndiceGara)
    ''' <summary>
    ''' Values run from 0 in declaration order, and the integer passed to the constructor is matched
    ''' against them.
    ''' </summary>
    Public Enum enumSortOrder
        alfabetico
        dataoraStart
        dataoraEnd
        dataoranext
    End Enum

    Private Const PadChars As Integer = 10
    Private _TipoGara As String
    ''' <summary>
    ''' The chosen sort key. Any integer outside enumSortOrder falls through to alphabetic order.
    ''' </summary>
    Private _lngCompType As Integer

    ''' <summary>
    ''' Iniitalize Sort
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal xlngCompType As Integer)
        _lngCompType = xlngCompType
    End Sub
    Public Overloads Function Compare(ByVal x As IndiceGara, ByVal y As IndiceGara) As Integer Implements IComparer(Of IndiceGara).Compare
        'Turno 
        Select Case _lngCompType
            Case enumSortOrder.dataoraStart
                ' Compares only hour and minute as "HHmm" text, ignoring the date. A midnight time
                ' is replaced by "____", so races with no time set get a key distinct from any
                ' real time. Where they land depends on how String.Compare orders underscores
                ' against digits.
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
                Return Date.Compare(x.DataOraEnd, y.DataOraEnd)
            Case enumSortOrder.alfabetico
                ' Leading spaces are ignored, so " Staffetta" sorts as "Staffetta".
                Return String.Compare(x.descrizione.TrimStart, y.descrizione.TrimStart)
            Case enumSortOrder.dataoranext
                Dim tmp1, tmp2 As Date
                ' A next-event time of exactly 00:00 is moved to 23:59:59 of the same day, so
                ' untimed events follow timed events of that day. For example, 10/05 00:00 becomes
                ' 10/05 23:59:59 and sorts after 10/05 18:30.
                If x.DataNextEvento.Hour = 0 And x.DataNextEvento.Minute = 0 Then
                    tmp1 = New Date(x.DataNextEvento.Year, x.DataNextEvento.Month, x.DataNextEvento.Day, 23, 59, 59)
                Else
                    tmp1 = x.DataNextEvento
                End If
                If y.DataNextEvento.Hour = 0 And y.DataNextEvento.Minute = 0 Then
                    tmp2 = New Date(y.DataNextEvento.Year, y.DataNextEvento.Month, y.DataNextEvento.Day, 23, 59, 59)
                Else
                    tmp2 = y.DataNextEvento
                End If
                Return Date.Compare(tmp1, tmp2)
            Case Else
                Return String.Compare(x.descrizione.TrimStart, y.descrizione.TrimStart)
        End Select
    End Function

End Class

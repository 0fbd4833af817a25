''' <summary>
''' A non-generic comparer for sorting DataGridView rows, each of which carries an IndiceGara in its
''' Tag. Rows are ordered first by the text in cell 0. Only on a tie does the mode decide:
''' alfabetico compares cell 2, and any other mode compares the next-event times of the tagged
''' IndiceGara, with a 00:00 time moved to 23:59:59 of that day.
''' </summary>
Public Class Listagare_Sort
    Implements System.Collections.IComparer

    Public Enum enuSortOrder
        alfabetico = 0
        dataoraStart = 1
    End Enum
    Private Const PadChars As Integer = 10
    Private _TipoGara As String
    Dim _lngCompType As Integer

    Sub New(ByVal xlngCompType As Integer)
        _lngCompType = xlngCompType
    End Sub

    Public Overloads Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

        ' Each argument must be a DataGridViewRow whose Tag holds an IndiceGara, or the casts
        ' throw; the tags are only read for the time tie-break.
        Dim I_x As IndiceGara = DirectCast(DirectCast(x, System.Windows.Forms.DataGridViewRow).Tag, IndiceGara)
        Dim I_y As IndiceGara = DirectCast(DirectCast(y, System.Windows.Forms.DataGridViewRow).Tag, IndiceGara)

        ' Cell values are converted to String here, so the < and > below compare text rather than
        ' numbers, and "10" sorts before "9".
        Dim v1 As String = DirectCast(x, System.Windows.Forms.DataGridViewRow).Cells(0).Value
        Dim v2 As String = DirectCast(y, System.Windows.Forms.DataGridViewRow).Cells(0).Value
        Dim sord As String
        Dim sord1 As String

        If _lngCompType = enuSortOrder.alfabetico Then
            sord = DirectCast(x, System.Windows.Forms.DataGridViewRow).Cells(2).Value
            sord1 = DirectCast(y, System.Windows.Forms.DataGridViewRow).Cells(2).Value
        Else
            sord = ""
            sord1 = ""
        End If

        Dim ris As Integer = 0
        If v1 < v2 Then
            ris = -1
        ElseIf v1 > v2 Then
            ris = 1
        Else
            Select Case _lngCompType
                Case enuSortOrder.alfabetico
                    ' In alphabetical mode, a tie on cell 0 falls to a culture-sensitive
                    ' comparison of cell 2.
                    ris = String.Compare(sord, sord1)
                Case Else

                    Dim x_DataOraStart As Date
                    Dim y_DataOraStart As Date

                    If I_x.DataNextEvento.Hour = 0 And I_x.DataNextEvento.Minute = 0 Then
                        x_DataOraStart = New Date(I_x.DataNextEvento.Year, I_x.DataNextEvento.Month, I_x.DataNextEvento.Day, 23, 59, 59)
                    Else
                        x_DataOraStart = I_x.DataNextEvento
                    End If

                    If I_y.DataNextEvento.Hour = 0 And I_y.DataNextEvento.Minute = 0 Then
                        y_DataOraStart = New Date(I_y.DataNextEvento.Year, I_y.DataNextEvento.Month, I_y.DataNextEvento.Day, 23, 59, 59)
                    Else
                        y_DataOraStart = I_y.DataNextEvento
                    End If

                    Return x_DataOraStart.CompareTo(y_DataOraStart)
            End Select
        End If
        Return ris
    End Function
End Class

' Sorts DataGridView rows of a race list. Rows compare first by the text of their first cell. Ties
' are broken either by the third cell's text or by the next-event time of the IndiceGara held in
' each row's Tag.
Imports System.Windows.Forms

Public Class Listagare_Sort
    Implements IComparer
    ' we will call this class with Array.Sort()
    Private Const PadChars As Integer = 10
    Private _TipoGara As String
    Private _lngCompType As Integer
    Public Enum enuSortOrder
        alfabetico
        dataoraStart
    End Enum
    Public Sub New(xlngCompType As Integer)
        _lngCompType = xlngCompType
    End Sub


    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Dim intresult As Integer = 0

        Dim xX As IndiceGara
        Dim xY As IndiceGara
        ' Both Tags are read as IndiceGara on every call, so each Tag must hold one, or be Nothing
        ' when only the alphabetical tie-break is reached.
        xX = CType(x, DataGridViewRow).Tag
        xY = CType(y, DataGridViewRow).Tag
        Dim str1 As String = CStr(CType(x, DataGridViewRow).Cells(0).Value)
        Dim str2 As String = CStr(CType(y, DataGridViewRow).Cells(0).Value)
        Dim x1 As DateTime
        Dim y1 As DateTime
        ' Grouping by the first cell always comes before the chosen order, whatever mode was
        ' given.
        If str1 < str2 Then
            intresult = -1
        ElseIf str1 > str2 Then
            intresult = 1
        Else
            Select Case _lngCompType
                Case enuSortOrder.alfabetico
                    ' In alphabetical mode, rows in the same group are ordered by the third cell.
                    intresult = String.Compare(x.Cells(2).Value, y.Cells(2).Value)
                Case Else
                    ' Other modes use the same midnight rule as IndiceGara_Sort: 00:00 counts as
                    ' 23:59:59 that day, so entries without an hour fall after timed ones of the
                    ' same date.
                    If xX.DataNextEvento.Hour = 0 And xX.DataNextEvento.Minute = 0 Then
                        x1 = New DateTime(xX.DataNextEvento.Year, xX.DataNextEvento.Month, xX.DataNextEvento.Day, 23, 59, 59)
                    Else
                        x1 = xX.DataNextEvento
                    End If
                    If xY.DataNextEvento.Hour = 0 And xY.DataNextEvento.Minute = 0 Then
                        y1 = New DateTime(xY.DataNextEvento.Year, xY.DataNextEvento.Month, xY.DataNextEvento.Day, 23, 59, 59)
                    Else
                        y1 = xY.DataNextEvento

                    End If
                    Return DateTime.Compare(x1, y1)
            End Select
        End If
        Return intresult
    End Function
End Class

''' <summary>
''' Classe usata per l'ordinamento della lista di gare 
''' </summary>
''' <remarks></remarks>
Public Class Listagare_Sort
    Implements IComparer

    Public Enum enuSortOrder
        alfabetico = 0
        dataoraStart = 1
    End Enum

    Private Const PadChars As Integer = 10
    Private _TipoGara As String
    Private _lngCompType As Integer

    ''' <summary>
    ''' Iniitalize Sort
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal xlngCompType As Integer)
        _lngCompType = xlngCompType
    End Sub
    ''' <summary>
    ''' Expects DataGridViewRow objects whose Tag holds an IndiceGara, and any other object makes
    ''' the casts throw. Rows are ordered first by the text in cell 0, then by the chosen key.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        Dim Retval As Integer = 0
        'Turno 
        Dim oig As IndiceGara = DirectCast(DirectCast(x, DataGridViewRow).Tag, IndiceGara)
        Dim oig2 As IndiceGara = DirectCast(DirectCast(y, DataGridViewRow).Tag, IndiceGara)
        Dim fase1 As String = CStr(DirectCast(x, DataGridViewRow).Cells(0).Value)
        Dim fase2 As String = CStr(DirectCast(y, DataGridViewRow).Cells(0).Value)
        ' These string operators follow the Option Compare setting, while String.Compare below is
        ' culture-sensitive.
        If fase1 < fase2 Then
            Retval = -1
        ElseIf fase1 > fase2 Then
            Retval = 1
        Else
            Select Case _lngCompType
                Case enuSortOrder.alfabetico
                    ' Alphabetic mode compares the text of cell 2 through late binding on Object,
                    ' which only compiles with Option Strict Off.
                    Retval = String.Compare(CStr(x.cells(2).value), CStr(y.cells(2).value))
                ' Any mode other than 0 sorts by next-event date, with a time of 00:00 treated as
                ' 23:59:59 of that day so untimed events follow timed ones.
                Case Else
                    Dim tmp1, tmp2 As Date
                    If oig.DataNextEvento.Hour = 0 And oig.DataNextEvento.Minute = 0 Then
                        tmp1 = New Date(oig.DataNextEvento.Year, oig.DataNextEvento.Month, oig.DataNextEvento.Day, 23, 59, 59)
                    Else
                        tmp1 = oig.DataNextEvento
                    End If
                    If oig2.DataNextEvento.Hour = 0 And oig2.DataNextEvento.Minute = 0 Then
                        tmp2 = New Date(oig2.DataNextEvento.Year, oig2.DataNextEvento.Month, oig2.DataNextEvento.Day, 23, 59, 59)
                    Else
                        tmp2 = oig2.DataNextEvento
                    End If
                    Return Date.Compare(tmp1, tmp2)
            End Select
        End If
        Return Retval
    End Function
End Class

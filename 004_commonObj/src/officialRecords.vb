''' <summary>
''' Holds three OfficialRecord objects, all created by the constructor so no slot starts empty.
''' </summary>
Public Class officialRecords
    ''' <summary>
    ''' Upper bound 2 gives three slots, indexes 0 through 2.
    ''' </summary>
    Public Records(2) As OfficialRecord
    Public Sub New()
        For i = 0 To 2
            Records(i) = New OfficialRecord
        Next
    End Sub
    Public Function GetRekText(ByVal substID As String) As String
        substID = ""
        Return substID

    End Function
End Class

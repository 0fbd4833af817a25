''' <summary>
''' Holds an array of 41 Tasto entries, indices 0 to 40, each constructed with its own index.
''' </summary>
<Serializable> _
Public Class Prm_OpzioniTastiTestoLibero
    Public tasti(40) As Tasto

    Public Sub New()
        For i As Integer = 0 To 40
            tasti(i) = New Tasto(i)
        Next
    End Sub

End Class

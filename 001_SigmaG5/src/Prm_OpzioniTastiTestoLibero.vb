''' <summary>
''' Holds 41 Tasto entries, indices 0 through 40, each constructed with its own index.
''' </summary>
<Serializable()> _
Public Class Prm_OpzioniTastiTestoLibero
    Public tasti(40) As commonObj.Tasto
    Sub New()
        Dim i As Integer
        For i = 0 To 40
            tasti(i) = New commonObj.Tasto(i)
        Next
    End Sub
End Class

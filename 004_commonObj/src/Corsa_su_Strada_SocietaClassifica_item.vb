''' <summary>
''' One club's line in the road-race club standings at a checkpoint.
''' </summary>
Public Class Corsa_su_Strada_SocietaClassifica_item
    Public posizione As String
    Public soc_sigla As String
    Public soc_descrizione As String
    Public soc_descrizione_abbreviata As String
    Public punti As Integer
    Public tempo_complessivo As Integer
    Public tempo_medio As String
End Class

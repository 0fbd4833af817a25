''' <summary>
''' Sorts entrants with Partecipante_Sort. Batteria must put the lowest performance first and an
''' entrant without one last. Once that entrant is removed, Batteria_reversed must put the highest
''' first. Twenty clubs alternating between 40 and 30 points must come out of ClassificaPunti in
''' ascending points, so many equal keys still give an ordered list.
''' </summary>
Public Class SortTests

    Private Shared Function Entrant(name As String, prestazione As String) As Partecipante_gara
        ' Only the name and the performance vary; Nothing yields an entrant with no cPrestazione
        ' at all.
        Return New Partecipante_gara(name, "1", "1", "", "1", "", "", "", "", "", If(prestazione Is Nothing, Nothing, New cPrestazione(prestazione)), "", "", "", "", "", "", "", "", "")
    End Function

    <Fact>
    Public Sub Results_order_best_first_ascending_and_last_descending()
        Dim list As New List(Of Partecipante_gara) From {Entrant("N", Nothing), Entrant("B", "10.12"), Entrant("A", "9.85"), Entrant("C", "10.50")}
        list.Sort(New Partecipante_Sort(Partecipante_Sort.sort_enum.Batteria))
        Assert.Equal("A", list(0).Descrizione)
        Assert.Equal("N", list(3).Descrizione)   ' no performance goes last
        list.RemoveAt(3)
        list.Sort(New Partecipante_Sort(Partecipante_Sort.sort_enum.Batteria_reversed))
        Assert.Equal("C", list(0).Descrizione)
        Assert.Equal("A", list(2).Descrizione)
    End Sub

    <Fact>
    Public Sub Road_race_club_standings_sort_clubs_with_equal_points()
        Dim list As New List(Of Corsa_su_Strada_SocietaClassifica_item)
        For i = 1 To 20
            list.Add(New Corsa_su_Strada_SocietaClassifica_item With {.soc_sigla = "S" & i, .punti = 30 + 10 * (i Mod 2)})
        Next
        list.Sort(New Corsasustrada_ClassificaSoc_Sort(Corsasustrada_ClassificaSoc_Sort.enuSortOrder.ClassificaPunti))
        Assert.Equal(list.Select(Function(c) c.punti).OrderBy(Function(p) p), list.Select(Function(c) c.punti))
    End Sub
End Class

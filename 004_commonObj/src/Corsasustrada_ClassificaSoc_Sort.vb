''' <summary>
''' Orders the club ranking items of a road race by points, by cumulative time, or by one of these
''' with the other as a tiebreak. The rule is the enum value given at construction. In each rule the
''' smaller value comes first, and values outside the enum sort by points only.
''' </summary>
Public Class Corsasustrada_ClassificaSoc_Sort
	Implements System.Collections.Generic.IComparer(Of commonObj.Corsa_su_Strada_SocietaClassifica_item)

    ''' <summary>
    ''' The second group of names are aliases that share the first group's values, so either name
    ''' selects the same rule.
    ''' </summary>
    Public Enum enuSortOrder
        ClassificaPunti = 1
        ClassificaTempi = 2
        ClassificaPunti_Tempi = 3
        Classifica_Tempi_punti = 4
        ' Names used by 006_SigmaG7
        Punteggio = ClassificaPunti
        TempoCum = ClassificaTempi
        PunteggioAndtempoCum = ClassificaPunti_Tempi
        TempoCumAndPunteggio = Classifica_Tempi_punti
    End Enum

    Private _lngCompType As enuSortOrder

    Sub New(ByVal xlngCompType As enuSortOrder)
        _lngCompType = xlngCompType
    End Sub

    Public Overloads Function Compare(ByVal x As Corsa_su_Strada_SocietaClassifica_item, ByVal y As Corsa_su_Strada_SocietaClassifica_item) As Integer Implements IComparer(Of Corsa_su_Strada_SocietaClassifica_item).Compare
        ' Starts at -1 and is only ever raised to 0 or 1, so any case where x is neither greater
        ' than nor equal to y returns -1.
        Dim lng As Int32 = -1

        Select Case _lngCompType
            Case enuSortOrder.ClassificaPunti
                If (x.punti > y.punti) Then
                    lng = 1
                ElseIf x.punti = y.punti Then
                    lng = 0
                End If
            Case enuSortOrder.ClassificaTempi
                If x.tempo_complessivo > y.tempo_complessivo Then
                    lng = 1
                ElseIf x.tempo_complessivo = y.tempo_complessivo Then
                    lng = 0
                End If
            ' Compares points first, and cumulative time only when points are equal. For example,
            ' x with 10 points and time 50 against y with 10 points and time 40 gives 1, so y goes
            ' first.
            Case enuSortOrder.ClassificaPunti_Tempi
                If (x.punti > y.punti) Then
                    lng = 1
                ElseIf x.punti = y.punti Then
                    If x.tempo_complessivo > y.tempo_complessivo Then
                        lng = 1
                    ElseIf x.tempo_complessivo = y.tempo_complessivo Then
                        lng = 0
                    End If
                End If
            Case enuSortOrder.Classifica_Tempi_punti
                If (x.tempo_complessivo > y.tempo_complessivo) Then
                    lng = 1
                ElseIf x.tempo_complessivo = y.tempo_complessivo Then
                    If x.punti > y.punti Then
                        lng = 1
                    ElseIf x.punti = y.punti Then
                        lng = 0
                    End If
                End If
            Case Else
                If (x.punti > y.punti) Then
                    lng = 1
                ElseIf x.punti = y.punti Then
                    lng = 0
                End If
        End Select

        Compare = lng
    End Function

End Class

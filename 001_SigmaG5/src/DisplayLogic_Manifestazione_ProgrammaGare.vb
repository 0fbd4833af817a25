' Builds substitution data for a race schedule screen. The constructor filters the given list,
' records a date and sorts the kept races with IndiceGara_Sort(1). int_getData then emits a
' heading, the date, and a start time and description key for each kept race.
Imports commonObj

Public Class DisplayLogic_Manifestazione_ProgrammaGare
    Inherits DisplayLogic
    Private _ElencoGare As List(Of IndiceGara)

    Private dt_Gare As String = ""
    Public Sub New(pManifestazione As Manifestazione, l As List(Of IndiceGara))
        MyBase.New(pManifestazione)

        Me._ElencoGare = New List(Of IndiceGara)

        For Each ig As IndiceGara In l
            ' Races of type "9" whose start time is exactly 00:00 are dropped. Races of any other
            ' type are kept whatever their time.
            If Not (ig.tipogara = "9" And ig.DataOraStart.ToString("HH:mm") = "00:00") Then
                Me._ElencoGare.Add(ig)
                ' The date comes from the first kept race in input order, before sorting. If no
                ' race is kept, the date stays empty.
                If dt_Gare = "" Then
                    dt_Gare = ig.DataOraStart.ToString("dd/MM/yyyy")
                End If
            End If
        Next

        Me._ElencoGare.Sort(New IndiceGara_Sort(1))

    End Sub

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim _Dex As New commonObj.Dizionario(My.Settings.DefaultLanguage)
        _ResultsData.Add("@@PROGRAMMAGARE.", New SubstDataElement(_Dex.ProgrammaGare))
        _ResultsData.Add("@@DATA_PROGRAMMAGARE.", New SubstDataElement(dt_Gare))

        Dim i As Integer
        Dim g As IndiceGara

        For i = 0 To Me._ElencoGare.Count - 1
            g = Me._ElencoGare(i)
            _ResultsData.Add("@@T." & i + 1, New commonObj.SubstDataElement(g.DataOraStart.ToString("HH:mm")))
            _ResultsData.Add("@@G." & i + 1, New commonObj.SubstDataElement(g.descrizione))
        Next

        ' After the loop, i equals the row count. With an empty list the loop body never runs and
        ' i stays 0.
        Return i
    End Function
End Class

Imports System.Data.SqlClient
Imports commonObj

Public Class DisplayLogic_Manifestazione_ProgrammaGare
    Inherits DisplayLogic

    Private _lista_Gare As List(Of commonObj.IndiceGara)
    Private dt_Gare As String = ""

    Public Sub New(pManifestazione As commonObj.Manifestazione, l As List(Of commonObj.IndiceGara))
        MyBase.New(pManifestazione)

        _lista_Gare = New List(Of commonObj.IndiceGara)

        For Each g As commonObj.IndiceGara In l
            ' A race of type "9" that starts at exactly 00:00 is left out; races of other types
            ' starting at midnight are kept.
            If Not (g.tipogara = "9" And g.DataOraStart.ToString("HH:mm") = "00:00") Then
                _lista_Gare.Add(g)
                ' dt_Gare takes the date of the first kept race in the incoming order, before
                ' sorting, and stays empty when no race is kept.
                If dt_Gare = "" Then
                    dt_Gare = g.DataOraStart.ToString("dd/MM/yyyy")
                End If
            End If
        Next

        ' The sort with IndiceGara_Sort(1) fixes the order in which races fill the numbered page
        ' slots.
        _lista_Gare.Sort(New IndiceGara_Sort(1))

    End Sub

    Protected Overrides Function int_getData(_Manifestazione As commonObj.Manifestazione) As Integer
        Dim indice_pagina As Integer

        Dim Gara As IndiceGara

        Dim dizionario As New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        _ResultsData.Add("@@PROGRAMMAGARE.", New SubstDataElement(dizionario.ProgrammaGare))
        _ResultsData.Add("@@DATA_PROGRAMMAGARE.", New SubstDataElement(dt_Gare))

        For cont As Integer = 0 To _lista_Gare.Count - 1
            indice_pagina = cont + 1
            Gara = CType(_lista_Gare(cont), IndiceGara)
            ' Slots are 1-based, so the third race fills @@T.3 with its HH:mm start time and @@G.3
            ' with its description.
            _ResultsData.Add("@@T." & indice_pagina, New SubstDataElement(Gara.DataOraStart.ToString("HH:mm")))
            _ResultsData.Add("@@G." & indice_pagina, New SubstDataElement(Gara.descrizione))
        Next

        ' Returns the last slot index, which equals the number of kept races, or 0 when the list
        ' is empty.
        Return (indice_pagina)

    End Function
End Class

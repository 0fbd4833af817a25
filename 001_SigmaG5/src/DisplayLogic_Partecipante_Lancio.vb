' Adds per-attempt fields to a participant's result data. After the base class fills its fields,
' the participant's performance, cast to cPrestazioneLancioLungoPeso, supplies a result text and a
' wind text for each index.
Imports commonObj
Imports TelneRex.Interfaces


Public Class DisplayLogic_Partecipante_Lancio
    Inherits DisplayLogic_Partecipante_Prestazioni
    Public ReadOnly Property Atleta_gara() As Atleta_Gara
        Get
            Return DirectCast(_Partecipante, Atleta_Gara)
        End Get
    End Property

    Public ReadOnly Property Prestazione_Lancio() As cPrestazioneLancioLungoPeso
        Get
            Return DirectCast(Atleta_gara.Prestazione, cPrestazioneLancioLungoPeso)
        End Get
    End Property

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal PettoraleAtleta As String, ByVal pEventoId As IndiceEvento)
        MyBase.New(pManifestazione, PettoraleAtleta, pEventoId)
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim i As Integer = MyBase.int_getData(_Manifestazione)

        ' Indexing starts at 1, so element 0 is never shown. With Length 4 the keys are @@P1. to
        ' @@P3. and @@V1. to @@V3. _Vento must be at least as long as _Prestazioni, and no element
        ' may be Nothing because each one is trimmed.
        For index As Integer = 1 To Prestazione_Lancio._Prestazioni.Length - 1
            _ResultsData.Add("@@P" & index & ".", New SubstDataElement(Prestazione_Lancio._Prestazioni(index).Trim))
            _ResultsData.Add("@@V" & index & ".", New SubstDataElement(Prestazione_Lancio._Vento(index).Trim))
        Next

        Return i
    End Function
End Class

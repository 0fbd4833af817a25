''' <summary>
''' Relay participant display that only forwards its constructor arguments to
''' DisplayLogic_Partecipante_Prestazioni.
''' </summary>
Public Class DisplayLogic_Partecipante_Staffetta
    Inherits DisplayLogic_Partecipante_Prestazioni

    Public Sub New(pManifestazione As Manifestazione, PettoraleAtleta As String, pEventoId As IndiceEvento)
        MyBase.New(pManifestazione, PettoraleAtleta, pEventoId)
    End Sub
End Class

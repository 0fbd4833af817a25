Public Class DisplayLogic_Partecipante_Prestazioni_Podio
    Inherits DisplayLogic_Partecipante_Prestazioni

    Dim _Descrizione As String

    Public Sub New(pManifestazione As Manifestazione, P As Partecipante_gara, pGaraID As String)
        MyBase.New(pManifestazione, P.identificativoGara, P, pGaraID, New commonObj.Dizionario(My.Settings.DefaultLanguage).Podio, True)
        Dim dizionario As commonObj.Dizionario
        dizionario = New commonObj.Dizionario(My.Settings.DefaultLanguage)


        _Descrizione = dizionario.Podio
    End Sub


    Protected Overrides Function int_getData(_Manifestazione As Sigma_G5.Manifestazione) As Integer
        Dim _SubstDataElement As New commonObj.SubstDataElement
        Dim idxPrestazione As Integer = MyBase.int_getData(_Manifestazione)
        ' An existing "@@TURNO." entry from the base is rewritten in place, because Add would fail
        ' on the duplicate key.
        If _ResultsData.TryGetValue("@@TURNO.", _SubstDataElement) Then
            _SubstDataElement.Text = _Descrizione
            Return idxPrestazione
        End If
        _ResultsData.Add("@@TURNO.", New commonObj.SubstDataElement(_Descrizione))

        Return idxPrestazione
    End Function
End Class

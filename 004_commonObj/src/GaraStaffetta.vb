''' <summary>
''' Gara subtype with no members of its own. Its constructor passes every argument to the base Gara
''' constructor, so all behaviour comes from Gara.
''' </summary>
Public Class GaraStaffetta
    Inherits Gara

    Public Sub New(pManifestazione As commonObj.Manifestazione, ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String, ByVal pTipologiaGaraComponente As Integer, ByVal pg As Parametri_Gara)
        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pCodiceFed, pCorsePass, pvento, pcategorie, pTipologiaGaraComponente, pg)
    End Sub
End Class

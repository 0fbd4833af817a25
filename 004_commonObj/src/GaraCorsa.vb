' Gara variant that adds one flag, IsCampestreStrada. The flag is set once in the constructor and
' cannot change afterwards. Every other argument goes straight to the base Gara constructor.
Option Strict On
Public Class GaraCorsa
    Inherits Gara
    Private ReadOnly m_isCampestreStrada As Boolean
    Public ReadOnly Property IsCampestreStrada As Boolean
        Get
            Return m_isCampestreStrada
        End Get
    End Property

    Public Sub New(pManifestazione As commonObj.Manifestazione, ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String, p_IsCampestreStrada As Boolean, ByVal pTipologiaGaraComponente As Integer, ByVal pg As Parametri_Gara)
        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pCodiceFed, pCorsePass, pvento, pcategorie, pTipologiaGaraComponente, pg)
        m_isCampestreStrada = p_IsCampestreStrada
    End Sub
End Class

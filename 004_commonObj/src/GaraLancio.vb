''' <summary>
''' Gara variant whose only addition, Getu3partecipanti, passes the index of the last phase to
''' Get_Ultimi3Partecipanti. That index is Fasi.Length - 1 as text, so five entries in Fasi send the
''' phase id "4".
''' </summary>
Public Class GaraLancio
    Inherits Gara
    Public Function Getu3partecipanti(ByVal Formato_Nominativo As Integer) As List(Of Atleta_Gara)
        Dim pfaseid As String = (Me.Fasi.Length - 1).ToString
        Dim u3 As List(Of Atleta_Gara)
        u3 = _Manifestazione.DB.Get_Ultimi3Partecipanti(Formato_Nominativo, pfaseid, Me)
        Return u3
    End Function

    Public Sub New(pManifestazione As commonObj.Manifestazione, ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String, ByVal pTipologiaGaraComponente As Integer, ByVal pg As Parametri_Gara)
        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pCodiceFed, pCorsePass, pvento, pcategorie, pTipologiaGaraComponente, pg)
    End Sub
End Class

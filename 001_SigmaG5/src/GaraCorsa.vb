''' <summary>
''' Adds one read-only Boolean, isCampestreStrada, to Gara, set once in the constructor and never
''' written afterward. The constructor first hands the seventeen shared arguments to the Gara
''' constructor in the order it received them, and only then turns the extra pCampestreStrada string
''' into the Boolean. The base state is therefore fully built before the flag is set.
''' </summary>
Public Class GaraCorsa
    Inherits Gara

    ''' <summary>
    ''' This is the only state GaraCorsa adds, and only New writes it.
    ''' </summary>
    Private m_isCampestreStrada As Boolean
    ReadOnly Property isCampestreStrada() As Boolean
        Get
            Return m_isCampestreStrada
        End Get
    End Property
    Sub New(ByVal pManifestazione As Manifestazione,
            ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pTipoGara As String,
            ByVal pTipoSt As String, ByVal pConcorsi As String, ByVal pCorseSerie As String,
            ByVal pTurno1 As String, ByVal pTurno2 As String, ByVal pTurno3 As String, ByVal pTurno4 As String, ByVal pTurno5 As String,
            ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String, ByVal pCampestreStrada As String)

        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pvento, pcategorie)
        ' Nothing and "" both fall back to "N".
        If pCampestreStrada Is Nothing Then
            pCampestreStrada = "N"
        ElseIf pCampestreStrada = "" Then
            pCampestreStrada = "N"
        End If
        ' Any value other than exactly "N" sets isCampestreStrada, so a missing or empty flag
        ' always reads as False.
        m_isCampestreStrada = IIf(pCampestreStrada = "N", False, True)

    End Sub

End Class

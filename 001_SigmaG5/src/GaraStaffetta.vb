''' <summary>
''' Gara variant whose getsql override reads the competition table named by TabGara, joined to
''' Società on CodSoci = Codice. Each result row therefore carries every competition column plus the
''' club's Denominazione, Abbreviazione, CodRegione and CodProvincia, while construction passes
''' straight through to Gara.
''' </summary>
Public Class GaraStaffetta
    Inherits Gara

    Sub New(ByVal pManifestazione As Manifestazione,
          ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pTipoGara As String,
          ByVal pTipoSt As String, ByVal pConcorsi As String, ByVal pCorseSerie As String,
          ByVal pTurno1 As String, ByVal pTurno2 As String, ByVal pTurno3 As String, ByVal pTurno4 As String, ByVal pTurno5 As String,
          ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String)

        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pvento, pcategorie)

    End Sub
    Protected Overrides Function getsql() As String
        Dim TabGara As String = Me.TabGara

        Return "SELECT " & TabGara & ".* ,società.Denominazione,Società.Abbreviazione,Società.CodRegione,Società.CodProvincia FROM " _
             & " " & TabGara & " INNER JOIN Società ON " & TabGara & ".CodSoci = Società.Codice"
   End Function
End Class

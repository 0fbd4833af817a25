''' <summary>
''' Loads and serves the Progressione rows of one competition. PreProcess, overriding the Gara step,
''' queries the progressioni table for rows whose codGara equals Codice, ordered by numero. It then
''' refills the shared _Progressioni list, so afterwards the list follows ascending numero order.
''' GetProgressione filters that list by phase and group, and progressioni hands out the list
''' itself, so callers always see whatever the last PreProcess loaded.
''' </summary>
Public Class GaraAlto
    Inherits Gara


    Dim _Progressioni As List(Of Progressione) = New List(Of Progressione)

    Sub New(ByVal pManifestazione As Manifestazione,
          ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pTipoGara As String,
          ByVal pTipoSt As String, ByVal pConcorsi As String, ByVal pCorseSerie As String,
          ByVal pTurno1 As String, ByVal pTurno2 As String, ByVal pTurno3 As String, ByVal pTurno4 As String, ByVal pTurno5 As String,
          ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String)

        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pvento, pcategorie)
    End Sub

    ReadOnly Property progressioni() As List(Of Progressione)
        Get
            Return _Progressioni
        End Get
    End Property
    ''' <summary>
    ''' Matches keep list order. Only the stored Turno and Gruppo are trimmed, so fase and Gruppo
    ''' must arrive without padding. No match gives an empty list, not Nothing.
    ''' </summary>
    Overloads Function GetProgressione(ByVal fase As String, ByVal Gruppo As String) As List(Of Progressione)
        Dim result As New List(Of Progressione)
        For Each progressione As Progressione In progressioni
            If Gruppo = progressione.Gruppo.Trim And fase = progressione.Turno.Trim Then
                result.Add(progressione)
            End If
        Next
        Return result
    End Function
    Protected Overrides Sub PreProcess()
        Dim strSql As String
        ' Single quotes in Codice are doubled so the value stays inside the SQL string literal,
        ' e.g. O'B becomes O''B.
        strSql = "select * from progressioni where codGara = '" & Replace(Codice, "'", "''") & "' order by numero"
        Dim drColl As DataRowCollection = _Manifestazione.DB.Data_Select(strSql)

        _Progressioni.Clear()
        For Each dr As DataRow In drColl
            Dim strMisura As String
            Dim iNumero As Integer
            ' A row whose fields throw while being parsed or wrapped is dropped, and the loop
            ' moves on to the next row.
            Try

                If IsDBNull(dr.Item("numero")) Then
                    iNumero = 0
                Else
                    iNumero = Integer.Parse(dr.Item("numero"))
                End If

                If IsDBNull(dr.Item("misura")) Then
                    strMisura = ""
                Else
                    strMisura = dr.Item("misura")
                End If

                _Progressioni.Add(New Progressione(dr.Item("Turno"), dr.Item("Gruppo"), iNumero, strMisura))
            Catch ex As Exception

            End Try

        Next
    End Sub
End Class

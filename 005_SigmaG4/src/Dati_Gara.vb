' Specializes the generic race type for running, throwing, high jump and relay events, and each
' class passes the same seventeen construction values to the base class. The running race adds a
' cross-country/road flag parsed from a text code. The throwing race builds its athlete list for
' the last phase from the DettaglioGara rows, choosing per-phase columns by index. The high-jump
' race reloads its progressions from the database in PreProcess and filters them by phase and
' group. The relay race replaces the base query so that society columns are joined in.
Imports System.Data.OleDb

Public Class GaraCorsa
    Inherits Gara
    ''' <summary>
    ''' Set once in the constructor; nothing else in the class changes it.
    ''' </summary>
    Private m_isCampestreStrada As Boolean
    Public ReadOnly Property isCampestreStrada As Boolean
        Get
            Return m_isCampestreStrada
        End Get
    End Property
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pTipoGara As String, ByVal pTipoSt As String, ByVal pConcorsi As String, ByVal pCorseSerie As String, ByVal pTurno1 As String, ByVal pTurno2 As String, ByVal pTurno3 As String, ByVal pTurno4 As String, ByVal pTurno5 As String, ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String, ByVal pCampestreStrada As String)
        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pvento, pcategorie)
        ' Nothing and empty text are both turned into "N", so the comparison below sees a single
        ' value meaning "not set".
        If pCampestreStrada Is Nothing Then
            pCampestreStrada = "N"
        ElseIf pCampestreStrada = "" Then
            pCampestreStrada = "N"
        End If
        ' Only the exact text "N" gives False; any other value, such as "S" or a lowercase "n",
        ' gives True. IIf returns Object, which is converted to Boolean on assignment.
        m_isCampestreStrada = IIf(pCampestreStrada = "N", False, True)
    End Sub


End Class

Public Class GaraLancio
    Inherits Gara
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pTipoGara As String, ByVal pTipoSt As String, ByVal pConcorsi As String, ByVal pCorseSerie As String, ByVal pTurno1 As String, ByVal pTurno2 As String, ByVal pTurno3 As String, ByVal pTurno4 As String, ByVal pTurno5 As String, ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String)
        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pvento, pcategorie)
    End Sub
    ''' <summary>
    ''' Builds one athlete entry for each detail row that has a non-empty U3Ordine, reading only the
    ''' columns of the last phase.
    ''' </summary>
    Public Function getu3partecipanti() As Collections.Generic.List(Of Atleta_Gara)
        Dim rowcoll As DataRowCollection = Me.DettaglioGara
        ' The column suffix is the last index of Fasi. With Fasi of length 4 it is "3", so the
        ' code reads Pettorale3, Prestazione31 to Prestazione36, Vento31 to Vento36, Classifica3
        ' and so on.
        Dim u As String = (Me.Fasi.Length - 1).ToString
        Dim out As New Collections.Generic.List(Of Atleta_Gara)
        Dim U3Ordine As String
        Dim U3Record As String


        For Each elem As DataRow In rowcoll
            U3Ordine = getFieldString(elem("U3Ordine"))
            ' With the no-records setting on, the record value stays empty and the Record column
            ' is never read.
            If My.Settings.IsDBSigmaNoRecords Then
                U3Record = ""
            Else
                U3Record = getFieldString(elem("Record" + u))
            End If
            ' Rows with an empty U3Ordine are left out of the result entirely.
            If U3Ordine <> "" Then
                ' The six attempt columns become p1 to p6 of the performance and the six wind
                ' columns become v1 to v6. The migliore and VentoMigliore columns supply the best
                ' mark and its wind.
                out.Add(New Atleta_Gara(getFieldString(elem("nome")),
                                            getFieldString(elem("Cognome")),
                                            U3Ordine,
                                             getFieldString(elem("Pettorale" + u)),
                            getFieldString(elem("NTessera")),
                            getFieldString(elem("SocGara")),
                            getFieldString(elem("DatNas")),
                            getFieldString(elem("TipoCL" + u)),
                            getFieldString(elem("Classifica" + u)),
                            getFieldString(elem("Passaggio" + u)),
                            getFieldString(elem("Piazzamento" + u)),
                            getFieldString(elem("PuntiTot")),
                            getFieldString(elem("Titolo")),
                            New cPrestazioneLancioLungoPeso(getFieldString(elem("migliore" + u)),
                           getFieldString(elem("Prestazione" + u + "1")),
                           getFieldString(elem("Prestazione" + u + "2")),
                           getFieldString(elem("Prestazione" + u + "3")),
                           getFieldString(elem("Prestazione" + u + "4")),
                           getFieldString(elem("Prestazione" + u + "5")),
                           getFieldString(elem("Prestazione" + u + "6")),
                           getFieldString(elem("Vento" + u + "1")),
                           getFieldString(elem("Vento" + u + "2")),
                           getFieldString(elem("Vento" + u + "3")),
                           getFieldString(elem("Vento" + u + "4")),
                           getFieldString(elem("Vento" + u + "5")),
                           getFieldString(elem("Vento" + u + "6")),
                           getFieldString(elem("VentoMigliore" + u))),
                           getFieldString(elem("denominazione")),
                           getFieldString(elem("Abbreviazione")),
                           getFieldString(elem("CodRegione")),
                           getFieldString(elem("CodProvincia")),
                           getFieldString(elem("Nominativo")),
                           getFieldString(elem("ClassificaF" + u)),
                                            U3Record
                                            ))
            End If
        Next
        Return out
    End Function

End Class

Public Class GaraAlto
    Inherits Gara
    ''' <summary>
    ''' Only PreProcess fills this list. The property below returns this same instance, so callers
    ''' holding it see later reloads.
    ''' </summary>
    Private _Progressioni As New Collections.Generic.List(Of Progressione)
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pTipoGara As String, ByVal pTipoSt As String, ByVal pConcorsi As String, ByVal pCorseSerie As String, ByVal pTurno1 As String, ByVal pTurno2 As String, ByVal pTurno3 As String, ByVal pTurno4 As String, ByVal pTurno5 As String, ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String)
        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pvento, pcategorie)
    End Sub
    Public ReadOnly Property progressioni() As Collections.Generic.List(Of Progressione)
        Get
            Return (_Progressioni)
        End Get
    End Property
    ''' <summary>
    ''' Each progression's Gruppo and Turno are trimmed before an exact comparison, but the
    ''' arguments are not, so callers must pass unpadded values. Matches keep the stored order,
    ''' which is ascending numero after PreProcess. The result is an empty list when nothing
    ''' matches.
    ''' </summary>
    Public Function GetProgressione(ByVal fase As String, ByVal Gruppo As String) As Collections.Generic.List(Of Progressione)
        Dim out As New Collections.Generic.List(Of Progressione)
        For Each prg As Progressione In Me.progressioni
            If Gruppo = prg.Gruppo.Trim And fase = prg.Turno.Trim Then
                out.Add(prg)
            End If
        Next
        Return out
    End Function
    Protected Overrides Sub PreProcess()
        ' Single quotes in the race code are doubled so the code fits inside the SQL string
        ' literal. Ordering by numero gives the list its ascending sequence.
        Dim sql As String = "select * from progressioni where codGara = '" & Replace(Me.Codice, "'", "''") & "' order by numero"
        Dim rowcoll As DataRowCollection = _Manifestazione.DB.Data_Select(sql)
        Dim Misura As String
        Dim Numero As Int32
        ' Clearing first makes a repeated run replace the list instead of appending duplicates.
        _Progressioni.Clear()
        For Each elem As DataRow In rowcoll
            Try
                ' A null numero becomes 0 and a null misura becomes an empty string. A row whose
                ' values fail to convert throws inside the Try and is dropped, while the other
                ' rows still load.
                If IsDBNull(elem("numero")) Then
                    Numero = 0
                Else
                    Numero = Int32.Parse(elem("numero"))
                End If
                If IsDBNull(elem("misura")) Then
                    Misura = ""
                Else
                    Misura = elem("misura")
                End If

                _Progressioni.Add(New Progressione(elem("Turno"), elem("Gruppo"), Numero, Misura))
            Catch ex As Exception

            End Try
        Next


    End Sub
End Class

Public Class GaraStaffetta
    Inherits Gara
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pCodice As String, ByVal pIntestazione As String, ByVal pIntBreve As String, ByVal pTipoGara As String, ByVal pTipoSt As String, ByVal pConcorsi As String, ByVal pCorseSerie As String, ByVal pTurno1 As String, ByVal pTurno2 As String, ByVal pTurno3 As String, ByVal pTurno4 As String, ByVal pTurno5 As String, ByVal pCodiceFed As String, ByVal pCorsePass As String, ByVal pvento As String, ByVal pcategorie As String)
        MyBase.New(pManifestazione, pCodice, pIntestazione, pIntBreve, pTipoGara, pTipoSt, pConcorsi, pCorseSerie, pTurno1, pTurno2, pTurno3, pTurno4, pTurno5, pCodiceFed, pCorsePass, pvento, pcategorie)
    End Sub
    ''' <summary>
    ''' Selects every column of the race table plus the society's name, abbreviation, region code
    ''' and province code. The inner join drops race rows whose CodSoci has no matching
    ''' Società.Codice.
    ''' </summary>
    Protected Overrides Function getsql() As String
        Dim _TabGara = Me.TabGara
        Dim que As String

        que = ("SELECT " & _TabGara & ".* " & ",società.Denominazione,Società.Abbreviazione,Società.CodRegione,Società.CodProvincia " &
                          "FROM  " & _TabGara & " INNER JOIN Società " &
                          "ON " & _TabGara & ".CodSoci = Società.Codice")
        Return que

    End Function

End Class

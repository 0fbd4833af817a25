' Looks up official records for a gara in a records database read through AccessDbInterface, and
' stores them on the gara. The constructor opens the database unless a setting turns records off.
' getRecord builds one base query, filtered on Attivita by RK_IsIndoor and on the gara's
' CodiceFed. For each of the manifestazione's three record types, getCondition adds a Tipo and
' categoria filter and getRK runs the narrowed query. Dispose closes the connection.
Imports System.Data.OleDb

Public Class OfficialRecordsInterface
    Implements IDisposable
    Private _DB As AccessDbInterface
    Private _Manifestazione As Manifestazione
  
    Public Sub New(pfilenameDBRecords As String, pmanifestazione As Manifestazione)
        ' With this setting on, no database is opened and _DB and _Manifestazione stay Nothing;
        ' records are switched off on the main form instead.
        If My.Settings.IsDBSigmaNoRecords Then
            MainForm.Prm_Record.IsRecordEnabled = False
        Else
            Try
                _DB = New AccessDbInterface(pfilenameDBRecords)
                _Manifestazione = pmanifestazione

            Catch ex As Exception

                MsgBox("Error accessing Records DB ..Records is now Disabled .. path=" & pfilenameDBRecords)
                MainForm.Prm_Record.IsRecordEnabled = False
                ' After the message and disabling records, the error is raised again with the same
                ' number so the caller still sees the constructor fail.
                Err.Raise(Err.Number)

            End Try
        End If
    End Sub

    Public Function getRecord(pgara As Gara) As officialRecords
        Dim sql As String


        Dim rec As New officialRecords


        sql = " select Tipo,Gara,Categoria,Prestazione,Vento,NazioneAtl,Atleta,data,luogo,peso,attivita from record " &
            "Where Attivita = '" & IIf(_Manifestazione.RK_IsIndoor, "I", "O") & "' and gara='" & Replace(pgara.CodiceFed, "'", "''") & "'"

        ' Each slot is filled independently: a blank record type yields an empty OfficialRecord,
        ' so all three entries are set.
        rec.Records(0) = getRK(sql, getCondition(_Manifestazione._RK_TipoRecord1, pgara))
        rec.Records(1) = getRK(sql, getCondition(_Manifestazione._RK_TipoRecord2, pgara))
        rec.Records(2) = getRK(sql, getCondition(_Manifestazione._RK_TipoRecord3, pgara))

        pgara._RK = rec
        Return rec

    End Function

    Private Function getRK(sql As String, wherecondition As String) As OfficialRecord
        Dim dr As DataRow
        Dim tipo, categoria As String
        Dim gara, prestazione, vento, paese, atleta, data, luogo, peso, attivita As String

        If wherecondition.Trim <> "" Then


            ' sql is passed ByVal, so appending here leaves the caller's base query intact for the
            ' next of the three calls.
            sql = sql & "  and (" & wherecondition & ")"

            ' data_Select1 gives one row or Nothing; no row yields an empty OfficialRecord, as
            ' does a blank condition, which skips the query entirely.
            dr = _DB.data_Select1(sql)

            If dr IsNot Nothing Then
                tipo = AccessDbInterface.getFieldString(dr("Tipo"))
                prestazione = AccessDbInterface.getFieldString(dr("Prestazione"))
                vento = AccessDbInterface.getFieldString(dr("Vento"))
                paese = AccessDbInterface.getFieldString(dr("NazioneAtl"))
                atleta = AccessDbInterface.getFieldString(dr("Atleta"))
                data = AccessDbInterface.getFieldString(dr("Data"))
                luogo = AccessDbInterface.getFieldString(dr("Luogo"))
                peso = AccessDbInterface.getFieldString(dr("Peso"))
                gara = AccessDbInterface.getFieldString(dr("gara"))
                categoria = AccessDbInterface.getFieldString(dr("categoria"))
                attivita = AccessDbInterface.getFieldString(dr("attivita"))

                Return New OfficialRecord(tipo, prestazione, vento, paese, atleta, data, luogo, peso, gara, categoria, attivita)
            Else
                Return New OfficialRecord
            End If

        Else
            Return New OfficialRecord
        End If


    End Function
    Private Function getCondition(rk As String, pgara As Gara) As String
        Dim rw As String = ""

        If rk.Trim <> "" Then

            ' rk needs at least four characters: the first two give Tipo and characters 3-4 choose
            ' the categoria. For example "ABCD" gives Tipo = 'AB' and categoria = 'C' plus
            ' RK_GetCategoriaorSessoFromCategorie(False), while "ABMM" uses
            ' RK_GetCategoriaorSessoFromCategorie(True) alone.
            rw = " (Tipo = '" & Replace(rk.Substring(0, 2), "'", "''") & "'"
            If rk.Substring(2, 2) = "MM" Then
                rw = rw & " and categoria = '" & Replace(pgara.RK_GetCategoriaorSessoFromCategorie(True), "'", "''") & "')"
            Else
                rw = rw & " and categoria = '" & Replace(rk.Substring(2, 1) & pgara.RK_GetCategoriaorSessoFromCategorie(False), "'", "''") & "')"
            End If


        End If

        Return rw

    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Per rilevare chiamate ridondanti

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Try
                    ' Any exception from closing, including when _DB was never opened, is caught
                    ' and ignored so Dispose does not throw.
                    _DB.Close_Db()
                Catch ex As Exception

                End Try


            End If


        End If
        Me.disposedValue = True
    End Sub

    ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class

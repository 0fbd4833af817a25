''' <summary>
''' Wraps a connection to the official records database and returns the OfficialRecords for a Gara.
''' The constructor chooses the backend class from an integer type (1 AccessDb, 2 MSSqlDbInterface,
''' 3 MySqlDbInterface), links it to the event set and sets isRecordEnabled. GetRecord falls back to
''' a blank record set on any error, and Dispose closes the database.
''' </summary>
Public Class OfficialRecordsInterface
    Implements IDisposable

    Private ReadOnly _DB As DBInterface
    Public isRecordEnabled As Boolean = False
    Private disposedValue As Boolean = False ' a determinare se più invocazioni sono ridondanti

    Public Sub New(ByVal RecordDBConnString As String, ByVal RecordDBType As Integer, ByVal pmanifestazione As Manifestazione)
        ' Type 0, or type 1 with a blank connection string, leaves _DB as Nothing. A type outside
        ' 1 to 3 also leaves _DB as Nothing, so the assignment after the Select throws and the
        ' Catch turns records off.
        If (RecordDBType = 0 Or (RecordDBConnString.Trim = "" And RecordDBType = 1)) Then
            isRecordEnabled = False
            Exit Sub
        End If
        Try
            Select Case RecordDBType
                Case 1
                    _DB = New AccessDb(RecordDBConnString)
                Case 2
                    _DB = New MSSqlDbInterface(RecordDBConnString)
                Case 3
                    _DB = New MySqlDbInterface(RecordDBConnString)
            End Select
            _DB._Manifestazione = pmanifestazione
            isRecordEnabled = True
        Catch ex As Exception
            MsgBox("Error accessing Records DB ..Records is now Disabled .. src:" + RecordDBConnString)
            isRecordEnabled = False
        End Try

    End Sub
    Function GetRecord(ByVal pgara As Gara) As OfficialRecords
        Try
            ' Any exception, including one raised while _DB is Nothing, yields a new
            ' OfficialRecords with three blank slots.
            Return _DB.GetRecord(pgara)
        Catch ex As Exception
            Return New OfficialRecords

        End Try


    End Function
    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The database is closed only on the first explicit disposal, and errors raised while
        ' closing are ignored.
        If Not Me.disposedValue Then
            If disposing Then

                Try
                    _DB.Close_Db()
                Catch ex As Exception

                End Try

            End If

        End If
        Me.disposedValue = True
    End Sub


#Region " IDisposable Support "
    ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

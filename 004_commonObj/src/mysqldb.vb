Imports MySql.Data.MySqlClient
''' <summary>
''' funzioni comuni di connessione al db 
''' </summary>
Public Class mysqldb
    Implements IDisposable
    Public m_dbconn As MySqlConnection

    Public Sub New(ByVal connstring As String)
        m_dbconn = New MySqlConnection(connstring)
    End Sub

    ''' <summary>
    ''' Esegue la connessione se non è connesso
    ''' ad un server db.
    ''' </summary>
    ''' <returns>
    ''' stato della connessione appena aperta (0 se era già connesso o in caso di errore)
    ''' </returns>
    Public Function connect() As Integer
        ' On success this returns ConnectionState.Open as an Integer (1). It returns 0 if the
        ' connection is already open, is in a busy state, or fails. A failure also shows a
        ' blocking message box.
        connect = 0
        Try
            If m_dbconn.State = ConnectionState.Broken _
                Or m_dbconn.State = ConnectionState.Closed Then
                m_dbconn.Open()
                Return m_dbconn.State
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Funzione di conferimento dati da tabella
    ''' </summary>
    ''' <param name="d">passo l'oggetto da convertire</param>
    ''' <returns>
    ''' ritorna il valore convertito a intero
    ''' (usato per valori affetti da errori dll)
    ''' </returns>
    Public Function db2int(ByVal d As Object) As Integer
        db2int = 0
        If Not d Is Nothing AndAlso Not IsDBNull(d) Then
            ' TryParse sets 0 on failure. For example, "12" gives 12, while "12.5" or "abc" give
            ' 0.
            Integer.TryParse(d, db2int)
        End If
    End Function

    ''' <summary>
    ''' Funzione di conferimento dati da tabella
    ''' </summary>
    ''' <param name="d">
    ''' passo l'oggetto da convertire
    ''' (se vuoto ritorna una stringa vuota)
    ''' </param>
    ''' <returns>testo dato in uscita</returns>
    Public Function db2str(ByVal d As Object) As String
        db2str = ""
        If Not d Is Nothing AndAlso Not IsDBNull(d) Then
            ' Nothing and DBNull both become "", so callers cannot tell them apart from an empty
            ' text value.
            db2str = d.ToString
        End If
    End Function

    ''' <summary>
    ''' Apre una connessione adattatore ed esegue un comando SQL che ritorna la tabella
    ''' </summary>
    ''' <param name="sSql">stringa SQL</param>
    ''' <param name="mex">messaggio di errore</param>
    ''' <returns>data table risultante</returns>
    Public Function executeSQL(ByVal sSql As String, ByRef mex As String) As DataTable
        mex = ""
        Dim rs As New DataTable
        Dim sqlAdapter As New MySqlDataAdapter
        ' A connect failure only shows a message box. Fill errors go to mex, and an empty table is
        ' still returned, so callers must check mex.
        connect()
        Try
            Dim sqlCmd As MySqlCommand = New MySqlCommand(sSql, m_dbconn)
            sqlAdapter.SelectCommand = sqlCmd
            sqlAdapter.Fill(rs)
        Catch ex As Exception
            mex = ex.Message
        End Try

        Return rs

    End Function
#Region "IDisposable Support"
    Private disposedValue As Boolean ' Per rilevare chiamate ridondanti

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Only an Open connection is closed. Afterwards the field is Nothing, so later
                ' calls on this instance fail.
                If m_dbconn.State = ConnectionState.Open Then
                    m_dbconn.Close()
                End If
                m_dbconn = Nothing
            End If

        End If
        ' The flag is set even when disposing is False, so a second Dispose does nothing.
        Me.disposedValue = True
    End Sub

    ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(disposing As Boolean).
        Dispose(True)
    End Sub
#End Region
End Class

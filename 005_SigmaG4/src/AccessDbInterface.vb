' Wraps an Access database reached through OLE DB. The constructor builds a provider-specific
' connection string and opens one long-lived connection, which the select helpers reuse.
' Data_Select fills a DataSet from that shared connection. When a query fails, it reports the
' error, reopens the connection through RestartDb and returns Nothing. data_Select1 and
' getTurnoExtraData build on it to read a single row, while the schema lookups open their own
' short-lived connections with the same string. Errors are shown in message boxes and never
' rethrown, so callers see failure only as Nothing, empty or False results.
Option Explicit On

Imports System.Data.OleDb

Public Class AccessDbInterface

    ''' <summary>
    ''' Ordering choices passed as the orderby argument of Interfaces.PagingListsDelegate.
    ''' </summary>
    Enum Ordinatox
        Posizione
        Classifica
        Risultato
    End Enum

    Property ConnectionString As String
    ''' <summary>
    ''' Uppercases the whole path, then picks the provider by extension: a path ending in .MDB uses
    ''' Jet 4.0, and anything else, such as an .accdb file, uses ACE 12.0. For example gare.mdb
    ''' yields a Jet string whose Data Source is GARE.MDB.
    ''' </summary>
    Public Shared Function BuildConnectionString(Filepath As String) As String
        Filepath = Filepath.ToUpper
        If Filepath.EndsWith(".MDB") Then
            Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" &
                        Filepath
        Else
            Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" &
            Filepath & ";Persist Security Info=False;"
        End If
    End Function
    Sub New()
        ' Uses the database path stored in the application settings.
        MyClass.New(My.Settings.SigmaDB)
    End Sub

    Sub New(FilePath As String)
        _ConnectionString = BuildConnectionString(FilePath)
        ' The shared connection is opened during construction, so the object is ready for queries
        ' as soon as it exists; a failed open only shows a message.
        open_database()
    End Sub


    Private Function GetConnection() As OleDb.OleDbConnection
        Return New OleDb.OleDbConnection(_ConnectionString)
    End Function
    ''' <summary>
    ''' Shared connection used by Data_Select; each open_database call replaces it.
    ''' </summary>
    Private conn As OleDb.OleDbConnection
    Private Sub open_database()
        Try

            ' conn is assigned before Open, so after a failed Open it still holds an unopened
            ' connection rather than Nothing.
            conn = GetConnection()
            conn.Open()
        Catch ex As Exception

            MsgBox("errore connessione a database.... controllare percorso e riavviare il programma")

        End Try
    End Sub

    Sub Close_Db()
        ' Any error is swallowed, including conn being Nothing when the first open never built a
        ' connection.
        Try
            conn.Close()
            conn.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Discards the shared connection and builds a new one from the same ConnectionString;
    ''' Data_Select calls this after a failed query.
    ''' </summary>
    Sub RestartDb()
        Close_Db()
        open_database()
    End Sub
    'esecuzione di select sql su DB Crono
    Function data_Select1(sql As String) As DataRow
        Dim fin As DataRowCollection
        fin = Data_Select(sql)
        If fin IsNot Nothing Then
            If fin.Count > 0 Then
                Return fin(0)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function
    'esecuzione di select sql su DB Crono
    Function Data_Select(sql As String) As DataRowCollection
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet

        ds = New DataSet
        Try
            da = New OleDb.OleDbDataAdapter(sql, conn)
            Try
                ' Fill opens the connection itself if it is closed, so queries can still run after
                ' an earlier open failed once the database is reachable.
                da.Fill(ds)
            Catch ex As Exception
                MsgBox("Diagnostico errore non bloccante in accesso ai dati  native error:" & ex.ToString)
                da.Dispose()
                ' The shared connection is rebuilt so later queries start fresh; Nothing tells the
                ' caller this query produced no data.
                RestartDb()
                Return Nothing
            Finally
                da.Dispose()

            End Try
        Finally

        End Try


        ' Only the first result table is returned; an empty result gives an empty collection, not
        ' Nothing.
        Return ds.Tables(0).Rows
    End Function
    ''' <summary>
    ''' Turns a database null into an empty string; any other value is converted with VB conversion
    ''' rules.
    ''' </summary>
    Public Shared Function getFieldString(ByVal o As Object) As String
        If TypeOf o Is DBNull Then
            Return ""
        Else
            Return CType(o, String)
        End If
    End Function

    Function getTurnoExtraData(ByVal garaid As String, faseidS As String, Turnoid As String) As TurnoDatiGenerali
        Dim _OraStart As String = ""
        Dim _OraEnd As String = ""
        Dim _Vento As String = ""
        Dim dr As DataRow
        Dim Sqltxt As String

        Dim corso_pass As String = ""

        ' Single quotes in each argument are doubled so the value stays inside its SQL string
        ' literal.
        Sqltxt = "Select OraInizio,OraFine,Vento,CorsePass from GareDatiGen Where Codgara = '" & garaid.Replace("'", "''") &
                      "' and Turno = '" & faseidS.Replace("'", "''") & "' and BatGrup = ' " & Turnoid.Replace("'", "''") & "'"
        dr = data_Select1(Sqltxt)
        If (dr IsNot Nothing) Then
            ' DataRow column lookup ignores case, so Orainizio finds the selected OraInizio. A
            ' null column leaves its value as an empty string.
            If Not IsDBNull(dr.Item("Orainizio")) Then
                _OraStart = CStr(dr.Item("Orainizio"))
            End If
            If Not IsDBNull(dr.Item("Orafine")) Then
                _OraEnd = CStr(dr.Item("Orafine"))
            End If
            If Not IsDBNull(dr.Item("Vento")) Then
                _Vento = CStr(dr.Item("Vento"))
            End If

            If Not IsDBNull(dr.Item("CorsePass")) Then
                corso_pass = CStr(dr.Item("CorsePass"))
            End If
            Return New TurnoDatiGenerali(_OraStart, _OraEnd, _Vento, corso_pass)
        Else
            ' No matching row, or a failed query, gives Nothing rather than an empty
            ' TurnoDatiGenerali.
            Return Nothing

        End If
    End Function

    'ottiene la lista dei nomi delle tabelle salvate nel database
    Public Function getTablesCollectionString() As String
        'apro connessione con metodo Schema
        Dim x As List(Of DataTable) = New List(Of DataTable)
        Dim connection As OleDb.OleDbConnection

        Dim dt As DataTable
        Dim CTab As String
        Dim comma As String = ""
        Try
            connection = GetConnection()
            'apro la connessione
            connection.Open()
            'dico che voglio solo i nomi delle tabelle che voglio
            dt = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, Nothing})
            ' dati della gara identificati con chiave codgar 
            ' prelevo dati solo delle tabelle di tipo Table e che inizino per 'gara'
            For tabIndex As Short = 0 To dt.Rows.Count - 1
                If dt.Rows(tabIndex)(3) = "TABLE" Then
                    CTab = dt.Rows(tabIndex)(2)
                    CTab = CTab.ToUpper
                    If CTab.StartsWith("GARA") Then
                        ' Each match is followed by a comma, so two tables give GARA1,GARA2, with
                        ' a trailing comma, and no match gives an empty string.
                        comma = comma + CTab + ","
                    End If
                End If
            Next
            connection.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' On error, the names gathered before the failure are returned after the message box.
        Return comma.ToUpper
    End Function
    'determina se la tabella indicata è presente nel database
    Public Function ExistsTable(Tablename As String) As Boolean
        'apro connessione con metodo Schema
        Dim x As List(Of DataTable) = New List(Of DataTable)
        Dim connection As OleDb.OleDbConnection

        Dim dt As DataTable
        ExistsTable = False
        Try
            connection = GetConnection()
            'apro la connessione
            connection.Open()
            'dico che voglio solo i nomi delle tabelle che voglio
            dt = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, Nothing})
            For tabIndex As Short = 0 To dt.Rows.Count - 1
                If dt.Rows(tabIndex)(3) = "TABLE" Then
                    ' Names match regardless of case, and the loop stops at the first match; an
                    ' error leaves the result False.
                    If dt.Rows(tabIndex)(2).toupper = Tablename.ToUpper Then
                        ExistsTable = True
                        Exit For
                    End If

                End If
            Next
            connection.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

End Class

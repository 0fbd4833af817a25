' Stand-in for System.Data.OleDb.OleDbConnection (Jet/ACE and SQL Server OLE DB providers, not to be had
' on Mono/Linux). It opens a MariaDB database through MySql.Data instead: the connection string's Data
' Source (.mdb/.accdb file) names the database by the file's base name (sigma.mdb -> sigma), otherwise
' its Initial Catalog or Database. Server and credentials come from the environment variable
' SIGMA_DB_SERVER (a MySqlClient connection string without Database); default: the local server's socket
' as root. Only the members the project calls are declared.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Public Const ServerVariable As String = "SIGMA_DB_SERVER"
        Public Const DefaultServer As String = "Server=/run/mysqld/mysqld.sock;Protocol=unix;Uid=root"

        Friend ReadOnly MySqlConn As Global.MySql.Data.MySqlClient.MySqlConnection

        Public Sub New(ByVal connectionString As String)
            Dim server As String = Environment.GetEnvironmentVariable(ServerVariable)
            If String.IsNullOrEmpty(server) Then server = DefaultServer
            Dim b As New Global.MySql.Data.MySqlClient.MySqlConnectionStringBuilder(server)
            b.Database = DatabaseName(connectionString)
            b.CharacterSet = "utf8mb4"
            MySqlConn = New Global.MySql.Data.MySqlClient.MySqlConnection(b.ConnectionString)
        End Sub

        ''' <summary>
        ''' The MariaDB database an OLE DB connection string names: the base name of a Data Source
        ''' file (any path style), else Initial Catalog or Database.
        ''' </summary>
        Public Shared Function DatabaseName(ByVal connectionString As String) As String
            Dim source As String = "", catalog As String = ""
            For Each part As String In connectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq < 0 Then Continue For
                Dim key As String = part.Substring(0, eq).Trim.ToLowerInvariant
                Dim value As String = part.Substring(eq + 1).Trim
                If key = "data source" Then source = value
                If key = "initial catalog" OrElse key = "database" Then catalog = value
            Next
            Dim lower As String = source.ToLowerInvariant
            If lower.EndsWith(".mdb") OrElse lower.EndsWith(".accdb") Then
                Dim name As String = source.Substring(source.LastIndexOfAny(New Char() {"\"c, "/"c, ":"c}) + 1)
                Return name.Substring(0, name.LastIndexOf("."c)).ToLowerInvariant
            End If
            Return catalog
        End Function

        Public Sub Open()
            MySqlConn.Open()
        End Sub

        Public Sub Close()
            MySqlConn.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            MySqlConn.Dispose()
        End Sub

        ''' <summary>
        ''' The first columns of the OLE DB Tables rowset (TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, TABLE_TYPE)
        ''' of the open database, from information_schema; TABLE_TYPE "TABLE" for base tables as Jet gives it.
        ''' The callers restrict nothing, so restrictions are not applied.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            If schema <> OleDbSchemaGuid.Tables Then Throw New NotSupportedException("schema " & schema.ToString)
            Dim t As New DataTable("Tables")
            For Each c As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                t.Columns.Add(c, GetType(String))
            Next
            Using cmd As New Global.MySql.Data.MySqlClient.MySqlCommand("select table_name, table_type from information_schema.tables where table_schema = database() order by table_name", MySqlConn),
                  rd As Global.MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader()
                While rd.Read()
                    Dim type As String = CStr(rd(1))
                    type = If(type = "BASE TABLE", "TABLE", If(type = "VIEW", "VIEW", "SYSTEM TABLE"))
                    t.Rows.Add(DBNull.Value, DBNull.Value, rd(0), type)
                End While
            End Using
            Return t
        End Function
    End Class

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

End Namespace

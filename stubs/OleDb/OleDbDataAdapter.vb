' Stand-in for System.Data.OleDb.OleDbDataAdapter: runs the SELECT on the stand-in OleDbConnection's
' MariaDB connection (MySql.Data). Access SQL that MariaDB reads otherwise is translated here, and result
' columns are named as Jet names them (see Fill).
Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly _Sql As String
        Private ReadOnly _Connection As OleDbConnection

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            _Sql = selectCommandText
            _Connection = selectConnection
        End Sub

        ''' <summary>
        ''' Adds the result as a new table of the DataSet and returns its row count. Result columns that
        ''' share a name are named Table.Column, as Jet does (e.g. SocRegole.Codice, Società.Codice).
        ''' </summary>
        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Dim t As New DataTable(If(dataSet.Tables.Count = 0, "Table", "Table" & dataSet.Tables.Count))
            Using cmd As New Global.MySql.Data.MySqlClient.MySqlCommand(AccessToMariaDb(_Sql), _Connection.MySqlConn),
                  rd As Global.MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader()
                Dim schema As DataTable = rd.GetSchemaTable()
                Dim names(rd.FieldCount - 1) As String
                For i As Integer = 0 To rd.FieldCount - 1
                    names(i) = rd.GetName(i)
                Next
                For i As Integer = 0 To rd.FieldCount - 1
                    Dim n As String = names(i)
                    Dim same As Integer = Array.FindAll(names, Function(x) String.Equals(x, n, StringComparison.OrdinalIgnoreCase)).Length
                    Dim table As String = schema.Rows(i)("BaseTableName").ToString
                    If same > 1 AndAlso table <> "" Then n = table & "." & n
                    t.Columns.Add(n, rd.GetFieldType(i))
                Next
                While rd.Read()
                    Dim values(rd.FieldCount - 1) As Object
                    rd.GetValues(values)
                    t.Rows.Add(values)
                End While
            End Using
            dataSet.Tables.Add(t)
            Return t.Rows.Count
        End Function

        ''' <summary>
        ''' Access's text concatenation 'literal' &amp; column (bitwise AND in MariaDB) becomes CONCAT;
        ''' string literals are skipped whole.
        ''' </summary>
        Public Shared Function AccessToMariaDb(ByVal sql As String) As String
            Const operand As String = "('(?:[^']|'')*'|[\w.]+)"
            Return Global.System.Text.RegularExpressions.Regex.Replace(sql, operand & "\s*&\s*" & operand & "|'(?:[^']|'')*'",
                                 Function(m) If(m.Groups(1).Success, "CONCAT(" & m.Groups(1).Value & "," & m.Groups(2).Value & ")", m.Value))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

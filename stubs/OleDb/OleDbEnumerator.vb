' Stand-in for System.Data.OleDb.OleDbEnumerator: lists, in the OLE DB sources rowset's columns, the
' providers this stand-in serves (the Access ones, read from MariaDB; see OleDbConnection.vb).
Namespace Global.System.Data.OleDb

    Public Class OleDbEnumerator

        Public Function GetElements() As DataTable
            Dim t As New DataTable("SourcesTable")
            t.Columns.Add("SOURCES_NAME", GetType(String))
            t.Columns.Add("SOURCES_PARSENAME", GetType(String))
            t.Columns.Add("SOURCES_DESCRIPTION", GetType(String))
            t.Columns.Add("SOURCES_TYPE", GetType(Integer))
            t.Columns.Add("SOURCES_ISPARENT", GetType(Boolean))
            t.Columns.Add("SOURCES_CLSID", GetType(String))
            For Each provider As String In {"Microsoft.Jet.OLEDB.4.0", "Microsoft.ACE.OLEDB.12.0"}
                t.Rows.Add(provider, provider, provider & " (MariaDB)", 1, False, DBNull.Value)
            Next
            Return t
        End Function

    End Class

End Namespace

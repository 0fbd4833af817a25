''' <summary>
''' Reads data from an Access database through the inherited commonObj.AccessDb base. The
''' parameterless constructor takes its path from the SigmaDB setting and chains to the two-argument
''' constructor, which hands the path to the base. getTurnoExtraData goes through the base's
''' data_Select1 helper to read one GareDatiGen row. getTablesCollectionString opens its own OleDb
''' connection from the inherited _ConnectionString to list table names.
''' </summary>
Public Class AccessDbInterface
    Inherits commonObj.AccessDb

    Sub New()
        Me.New(True, My.Settings.SigmaDB)
    End Sub
    Sub New(ByVal isFile As Boolean, ByVal FilePath As String)
        MyBase.New(FilePath)
    End Sub


    ''' <summary>
    ''' Reads the start time, end time, wind and CorsePass fields for one race code, phase and
    ''' group. Returns Nothing when data_Select1 gives no row. Otherwise it returns a
    ''' TurnoDatiGenerali in which each NULL column becomes an empty string.
    ''' </summary>
    Public Function getTurnoExtraData(ByVal garaid As String,
                                      ByVal faseidS As String,
                                      ByVal Turnoid As String) As TurnoDatiGenerali
        Dim r As System.Data.DataRow
        Dim orainizio As String = ""
        Dim orafine As String = ""
        Dim vento As String = ""
        Dim corsepassaggi As String = ""

        ' Each value has its single quotes doubled so it stays inside its SQL literal. The BatGrup
        ' literal puts a space before the value, so Turnoid "12" is compared as " 12".
        Dim qry As String = "Select OraInizio,OraFine,Vento,CorsePass from GareDatiGen Where Codgara = '" & Replace(garaid, "'", "''") & "' and Turno = '" & Replace(faseidS, "'", "''") & "' and BatGrup = ' " & Replace(Turnoid, "'", "''") & "'"
        'attenzione sulla tabella GareDatiGen campo BatGrup è char(3)  , quindi serve spazio in testa
        'attenzione sulla tabella GareDatiGen campo Turno can be '0' e non '' vuota
        r = Me.data_Select1(qry)
        If Not r Is Nothing Then
            If Not IsDBNull(r.Item("Orainizio")) Then
                orainizio = r.Item("Orainizio")
            End If
            If Not IsDBNull(r.Item("Orafine")) Then
                orafine = r.Item("Orafine")
            End If
            If Not IsDBNull(r.Item("Vento")) Then
                vento = r.Item("Vento")
            End If
            If Not IsDBNull(r.Item("CorsePass")) Then
                corsepassaggi = r.Item("CorsePass")
            End If
            Return New TurnoDatiGenerali(orainizio, orafine, vento, corsepassaggi)
        End If

        Return Nothing
    End Function

    Enum Ordinatox
        Posizione = 0
        Classifica = 1
        Risultato = 2
    End Enum

    ''' <summary>
    ''' Builds an upper-cased list of table names that start with GARA, each followed by a comma.
    ''' For example, tables Gara1 and GaraX give "GARA1,GARAX,". On an error the exception text is
    ''' shown in a message box, and whatever was built before the failure is returned, possibly an
    ''' empty string.
    ''' </summary>
    Function getTablesCollectionString() As String
        Dim tables As New List(Of System.Data.DataTable)
        Dim cn As OleDb.OleDbConnection
        Dim schemaTable As System.Data.DataTable
        Dim s As String
        Dim r As String = ""

        Try

            cn = New OleDb.OleDbConnection(_ConnectionString)
            cn.Open()
            ' Four Nothing restrictions request every table the provider reports. In the returned
            ' schema rows, column 2 is the table name and column 3 the table type.
            schemaTable = cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables,
                                                 New Object() {Nothing, Nothing, Nothing, Nothing})
            For i As Int16 = 0 To schemaTable.Rows.Count - 1
                ' Keeping only type TABLE leaves out views and system tables, which have other
                ' type values.
                If schemaTable.Rows(i).Item(3) = "TABLE" Then
                    s = schemaTable.Rows(i).Item(2)
                    s = s.ToUpper
                    If s.StartsWith("GARA") Then
                        r = r & s & ","
                    End If
                End If
            Next

            cn.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return r.ToUpper
    End Function


End Class

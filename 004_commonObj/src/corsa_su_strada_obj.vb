''' <summary>
''' Club standings of a road race at one checkpoint (chip reader). The passages come from the chip-timing
''' database (MySQL: table passaggi with id_lettore, pettorale, giro, tempo in seconds from the start);
''' bibs are matched to athletes and clubs in the meet database (GARA&lt;code&gt;.Pettorale1 → Atleti →
''' Società). Each athlete counts with his latest passage at the reader (highest lap, then time); his
''' place there is his points, and a club scores with its first MinClassificati athletes: points = sum of
''' their places, total time = sum of their times (MinClassificati 0: all its athletes).
''' </summary>
Public Class corsa_su_strada_obj
    Private ReadOnly _ConnClassifica As String
    Private ReadOnly _IdLettore As Integer
    Private ReadOnly _GaraCodice As String
    Private ReadOnly _SigmaConnString As String

    ''' <summary>
    ''' sigmaConnString is the meet database's full OLE DB connection string (AccessDb.BuildConnectionString).
    ''' </summary>
    Public Sub New(ByVal connClassifica As String, ByVal idLettore As Integer, ByVal garaCodice As String, ByVal sigmaConnString As String)
        _ConnClassifica = connClassifica
        _IdLettore = idLettore
        _GaraCodice = garaCodice
        _SigmaConnString = sigmaConnString
    End Sub

    ''' <summary>
    ''' sigmaConn and sigmaDbType as in PRM_DatabaseSettings: for Access the file path, else the OLE DB string.
    ''' </summary>
    Public Sub New(ByVal connClassifica As String, ByVal idLettore As Integer, ByVal garaCodice As String, ByVal sigmaConn As String, ByVal sigmaDbType As Integer)
        Me.New(connClassifica, idLettore, garaCodice, If(sigmaDbType = PRM_DatabaseSettings.DatabaseTypeENUM.Access, AccessDb.BuildConnectionString(sigmaConn), sigmaConn))
    End Sub

    Public Function getClassificaCorsaSuStradaSocieta(ByVal TipoClassifica As Integer, ByVal MinClassificati As Integer) As List(Of Corsa_su_Strada_SocietaClassifica_item)
        ' bib -> club code, and club code -> (name, short name)
        Dim clubOfBib As New Dictionary(Of String, String)
        Dim clubs As New Dictionary(Of String, String())
        Dim tab As String = "gara" & _GaraCodice
        Using conn As New OleDb.OleDbConnection(_SigmaConnString)
            conn.Open()
            Dim ds As New DataSet
            Using da As New OleDb.OleDbDataAdapter("SELECT " & tab & ".Pettorale1, Società.Codice, Società.Denominazione, Società.Abbreviazione FROM (" & tab &
                                             " INNER JOIN Atleti ON " & tab & ".NTessera = Atleti.NTessera) INNER JOIN Società ON Atleti.SocGara = Società.Codice", conn)
                da.Fill(ds)
            End Using
            For Each r As DataRow In ds.Tables(0).Rows
                Dim club As String = DBInterface.GetFieldString(r(1))
                clubOfBib(DBInterface.GetFieldString(r(0)).Trim) = club
                clubs(club) = {DBInterface.GetFieldString(r(2)), DBInterface.GetFieldString(r(3))}
            Next
            conn.Close()
        End Using

        ' passages at the reader, best first: the first row of a bib is its latest passage
        Dim passages As New DataTable
        Using db As New mysqldb(_ConnClassifica)
            If db.connect() = 0 Then Return Nothing ' mysqldb has shown the message
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT pettorale, giro, tempo FROM passaggi WHERE id_lettore = @lettore ORDER BY giro DESC, tempo", db.m_dbconn),
                  da As New MySql.Data.MySqlClient.MySqlDataAdapter(cmd)
                cmd.Parameters.AddWithValue("@lettore", _IdLettore)
                da.Fill(passages)
            End Using
        End Using

        Dim place As Integer = 0
        Dim seen As New HashSet(Of String)
        Dim scored As New Dictionary(Of String, List(Of Integer())) ' club -> (place, time) of its athletes, in place order
        For Each r As DataRow In passages.Rows
            Dim bib As String = DBInterface.GetFieldString(r("pettorale")).Trim
            If Not seen.Add(bib) Then Continue For
            place += 1
            Dim club As String = Nothing
            If Not clubOfBib.TryGetValue(bib, club) Then Continue For
            If Not scored.ContainsKey(club) Then scored(club) = New List(Of Integer())
            scored(club).Add({place, DBInterface.Db2int(r("tempo"))})
        Next

        Dim ris As New List(Of Corsa_su_Strada_SocietaClassifica_item)
        For Each kv In scored
            If kv.Value.Count < MinClassificati Then Continue For
            Dim itm As New Corsa_su_Strada_SocietaClassifica_item
            Dim counted As List(Of Integer()) = kv.Value.GetRange(0, If(MinClassificati > 0, MinClassificati, kv.Value.Count))
            itm.soc_sigla = kv.Key
            itm.soc_descrizione = clubs(kv.Key)(0)
            itm.soc_descrizione_abbreviata = clubs(kv.Key)(1)
            itm.punti = counted.Sum(Function(x) x(0))
            itm.tempo_complessivo = counted.Sum(Function(x) x(1))
            itm.tempo_medio = common.convert_Secondi2Tempo(itm.tempo_complessivo \ counted.Count)
            ris.Add(itm)
        Next
        ris.Sort(New Corsasustrada_ClassificaSoc_Sort(CType(TipoClassifica, Corsasustrada_ClassificaSoc_Sort.enuSortOrder)))
        For i As Integer = 0 To ris.Count - 1
            ris(i).posizione = (i + 1).ToString
        Next
        Return ris
    End Function
End Class

''' <summary>
''' The sample meet (db/sigma.sql) read through commonObj's classes and the OleDb stand-in. Needs the
''' server started by db/start-db.sh.
''' </summary>
Public Class MeetDatabaseTests

    ' Any folder: the stand-in opens the MariaDB database named by the file's base name.
    Private Const SigmaMdb As String = "C:\sigma\db\sigma.mdb"

    <Fact>
    Public Sub AccessDb_reads_races_phases_and_participants()
        Dim m As New Manifestazione(SigmaMdb, PRM_DatabaseSettings.DatabaseTypeENUM.Access, 0, 0, 0, 0)
        Assert.Equal("Meeting Città di Sigma", m.DatiGenerali.intestazione1)
        Assert.Equal(10, m.getListaGare().Count)            ' 9 races and the combined event

        Dim sprint As Gara = m.getgara("001")
        sprint.Refresh()
        Assert.Equal(3, sprint.Fasi.Length)                 ' slot 0 unused: heats, final
        Assert.Equal(6, sprint.Fasi(1).SingoliEventi(1).Partecipanti.Count)
        Assert.Equal(6, sprint.Fasi(1).SingoliEventi(2).Partecipanti.Count)
        Assert.Equal(8, sprint.Fasi(2).SingoliEventi(1).Partecipanti.Count)
        Assert.Contains(sprint.Fasi(1).SingoliEventi(2).Partecipanti, Function(p) p.TipoCL = "5")   ' the DNS
        sprint.Fasi(1).SingoliEventi(1).Partecipanti = Nothing   ' the next read reloads them
        Assert.Equal(6, sprint.Fasi(1).SingoliEventi(1).Partecipanti.Count)

        Dim races = m.getListaGare()
        races.Sort(New IndiceGara_Sort(IndiceGara_Sort.enumSortOrder.dataoraEnd))
        Assert.Equal(races.Select(Function(g) g.DataOraEnd).OrderBy(Function(d) d), races.Select(Function(g) g.DataOraEnd))
    End Sub

    <Fact>
    Public Sub Club_rules_standings_read_the_Jet_named_columns()
        ' The query selects SocRegole.Codice and Società.Codice and reads them under those names.
        Dim m As New Manifestazione(SigmaMdb, PRM_DatabaseSettings.DatabaseTypeENUM.Access, 0, 0, 0, 0)
        Dim tot As String = "", done As String = ""
        Dim l = m.DB.GetSocRegole_Classifica("C01", tot, done)
        Assert.Equal(7, l.Count)                            ' one club breaks the rules
        Assert.Equal("3", tot)
    End Sub

    <Fact>
    Public Sub Road_race_club_standings_follow_the_ranking_type()
        Dim chip As String = New MySql.Data.MySqlClient.MySqlConnectionStringBuilder(
            If(Environment.GetEnvironmentVariable("SIGMA_DB_SERVER"), "Server=/run/mysqld/mysqld.sock;Protocol=unix;Uid=root")) With {.Database = "chip"}.ConnectionString
        For Each tipo In {Corsasustrada_ClassificaSoc_Sort.enuSortOrder.ClassificaPunti, Corsasustrada_ClassificaSoc_Sort.enuSortOrder.ClassificaTempi}
            Dim l = New corsa_su_strada_obj(chip, 4, "006", SigmaMdb, PRM_DatabaseSettings.DatabaseTypeENUM.Access).getClassificaCorsaSuStradaSocieta(tipo, 3)
            Assert.Equal(8, l.Count)
            Dim key As Func(Of Corsa_su_Strada_SocietaClassifica_item, Integer) =
                If(tipo = Corsasustrada_ClassificaSoc_Sort.enuSortOrder.ClassificaPunti, Function(i) i.punti, Function(i) i.tempo_complessivo)
            Assert.Equal(l.Select(key).OrderBy(Function(v) v), l.Select(key))
            Assert.Equal("1", l(0).posizione)
        Next
    End Sub
End Class

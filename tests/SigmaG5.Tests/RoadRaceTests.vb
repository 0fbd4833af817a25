Imports MySql.Data.MySqlClient
Imports L = commonObj.common.Layer_Controllers

''' <summary>Road-race tab with the options pointing at the sample chip-timing database.</summary>
Public Class RoadRaceTests
    ''' <summary>
    ''' The sample chip database, reached as root over the local MySQL socket.
    ''' </summary>
    Const Chip As String = "Server=/run/mysqld/mysqld.sock;Protocol=unix;Uid=root;Database=chip"

    <Fact> Sub Checkpoint_box_and_club_standings_come_from_the_chip_database()
        Dim f = G5.Main()
        With f.Prm_CorsaSuStrada
            .ConnString1 = Chip : .id_Lettore1 = 1 : .pollTime = 1
            ' Reader 1 feeds the checkpoint box and reader 4 the club standings.
            .ConnString_Classifica1 = Chip : .id_Lettore_Classifica1 = 4 : .TipoClassifica = 1 : .MinClassificati = 2
        End With
        Dim s = CType(G5.Open("10 KM"), TGCorsaSuStrada)
        s.btnRefresh.PerformClick() ' shows the buttons of the checkpoints set
        G5.Press(s.Classifica_STRADA1) ' points: sum of the places of each club's first two
        Assert.Contains("1|PARTENOPE|5|2|VIRTUS BO|9|3|FIRENZE MT|15|", G5.Shown(L.Layer_Left))
        G5.Press(s.Check1)
        Using c As New MySqlConnection(Chip)
            c.Open()
            ' A passage for bib 110 with tempo 800 is added; 800 seconds is 13 min 20 s, the 13:20
            ' awaited on the road layer.
            Dim cmd As New MySqlCommand("insert into passaggi (id_lettore, pettorale, giro, tempo) values (1, @p, 1, @t)", c)
            cmd.Parameters.AddWithValue("@p", "110") : cmd.Parameters.AddWithValue("@t", 800)
            cmd.ExecuteNonQuery()
            Dim id = cmd.LastInsertedId
            Try
                Dim until = Now.AddSeconds(15)
                ' Waits up to 15 seconds, pumping messages so the checkpoint's polling can run on
                ' this thread.
                Do Until G5.Shown(L.Layer_Strada).Contains("|110|13:20|") OrElse Now > until
                    Application.DoEvents() : Threading.Thread.Sleep(200)
                Loop
                Assert.Contains("|110|13:20|", G5.Shown(L.Layer_Strada))
            Finally
                cmd = New MySqlCommand("delete from passaggi where id = @id", c)
                cmd.Parameters.AddWithValue("@id", id)
                cmd.ExecuteNonQuery()
                s.Check1.Checked = False
            End Try
        End Using
    End Sub
End Class

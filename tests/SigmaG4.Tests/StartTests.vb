''' <summary>
''' Checks that the started main window holds the sample meet. The race list's third column must
''' include a middle-distance race, a combined event and a jump. Prm_Record.xml must exist in the
''' application's base folder. The meet's first heading must read "Meeting Città di Sigma".
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Start_fills_the_race_list_from_the_sample_meet()
        Dim f = G4.Main()
        Dim names = G4.Run(Function()
                               Dim l As New List(Of String)
                               For Each r As DataGridViewRow In f.ListaGare.Rows
                                   l.Add(CStr(r.Cells(2).Value))
                               Next
                               Return l
                           End Function)
        Assert.Contains("1500 M D", names)
        Assert.Contains("TRIATHLON R", names) ' a combined event
        Assert.Contains("ALTO D", names)
        Assert.True(File.Exists(AppDomain.CurrentDomain.BaseDirectory & "Prm_Record.xml"))
        Assert.Equal("Meeting Città di Sigma", G4.Run(Function() f._Manifestazione.intestazione1))
    End Sub
End Class

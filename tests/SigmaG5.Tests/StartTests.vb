''' <summary>
''' Checks the first start on the shared form: the race list, the day filter and the records
''' settings.
''' </summary>
Public Class StartTests
    <Fact> Sub First_start_fills_the_race_list_from_the_database()
        Dim f = G5.Main()
        G5.CloseTabs() ' the form is shared with the other tests
        Dim names = f.ListaGare.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToList()
        Assert.Contains("100 M U", names)
        Assert.Contains("TRIATHLON R", names)
        Assert.Equal({"Tutte le gare ", "16/05/2026", "17/05/2026"}, f.ComboGiornoGara.Items.Cast(Of String))
        Assert.NotNull(f.Prm_Record)
        ' G5.Main deletes this file before starting, so finding it shows the start wrote it.
        Assert.True(IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & MainForm.PRM_RECORD_FILENAME))
    End Sub
End Class

''' <summary>
''' Checks that reading malformed XML with g_Serializer throws without leaving the file unusable:
''' the same file can then be written, and the new value is read back from it.
''' </summary>
Public Class SerializerTests

    <Fact>
    Public Sub Settings_file_with_bad_XML_can_be_written_again_after_the_failed_read()
        Dim f As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(f, "<Prm_OpzioniCronometro><Cron_ProviderName>")
        Assert.ThrowsAny(Of Exception)(Function() g_Serializer.DeSerialize(f, New Prm_OpzioniCronometro))
        g_Serializer.Serialize(f, New Prm_OpzioniCronometro With {.Cron_ProviderName = "REI2"})
        Assert.Equal("REI2", CType(g_Serializer.DeSerialize(f, New Prm_OpzioniCronometro), Prm_OpzioniCronometro).Cron_ProviderName)
        IO.File.Delete(f)
    End Sub
End Class

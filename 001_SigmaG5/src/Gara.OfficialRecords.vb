' Gives Gara a public official-records object that its constructor creates.
Partial Public Class Gara

#Region "Official RECORDS"

    Public _RK As commonObj.officialRecords

#End Region

End Class

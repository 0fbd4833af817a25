''' <summary>
''' Binds OleDbInterface to the MSSql database type for New_DBInterface.
''' </summary>
Public Class MSSqlDbInterface
    Inherits OleDbInterface
    Public Sub New(ByVal ConnString As String)
        MyBase.New(ConnString, PRM_DatabaseSettings.DatabaseTypeENUM.MSSql)
    End Sub

End Class

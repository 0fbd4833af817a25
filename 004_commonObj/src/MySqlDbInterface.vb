''' <summary>
''' Binds OleDbInterface to the MySql database type for New_DBInterface.
''' </summary>
Public Class MySqlDbInterface
    Inherits OleDbInterface

    Public Sub New(ByVal ConnString As String)
        MyBase.New(ConnString, PRM_DatabaseSettings.DatabaseTypeENUM.MySql)
    End Sub
End Class

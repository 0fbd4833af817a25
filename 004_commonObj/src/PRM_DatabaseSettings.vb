' Holds database settings: type codes and connection strings for a main and a record database, the
' last used Manifestazione and Federazione ids, and last connection strings for Access, MSSQL and
' MySQL. IsDBRecordEnabled derives a flag from the main type and the record connection string. The
' parameterless constructor sets both types to 0, both strings to empty and both ids to -1, and
' the optional last-connection strings default to empty.
Imports commonObj.PRM_DatabaseSettings.DatabaseTypeENUM
<Serializable> _
Public Class PRM_DatabaseSettings

    Public SigmaDatabaseType As Integer
    Public SigmaRecordDatabaseType As Integer
    Public SigmaDatabaseConnString As String
    Public SigmaRecordDatabaseConnString As String
    Public ReadOnly Property IsDBRecordEnabled() As Boolean
        Get
            Dim r As Boolean = False
            ' Returns True when SigmaDatabaseType is 2, which is MSSQL in DatabaseTypeENUM.
            ' Otherwise it returns True only if SigmaRecordDatabaseConnString is non-empty.
            ' Example: type 1 with record string "" gives False. VB string comparison treats
            ' Nothing like "", so Nothing also gives False.
            If SigmaDatabaseType = 2 Or SigmaDatabaseType = 2 Then
                r = True
            Else
                If SigmaRecordDatabaseConnString <> "" Then r = True
            End If
            Return r
        End Get
    End Property

    Public Sub New()
        Me.New(0, 0, "", "", -1, -1)
    End Sub

    Public Sub New(
                   p_SigmaDatabaseType As Integer,
                   p_SigmaRecordDatabaseType As Integer,
                   p_SigmaDatabaseConnString As String,
                   p_SigmaRecordDatabaseConnString As String,
                   p_Sigma_Last_Manifestazione_ID As Integer,
                   p_Sigma_Last_Federazione_ID As Integer,
                   Optional p_LastAccessConnString As String = "",
                   Optional p_LastMSSQLConnString As String = "",
                   Optional p_LaseMYSQLConnString As String = ""
                   )
        SigmaDatabaseType = p_SigmaDatabaseType
        SigmaRecordDatabaseType = p_SigmaRecordDatabaseType
        SigmaDatabaseConnString = p_SigmaDatabaseConnString
        SigmaRecordDatabaseConnString = p_SigmaRecordDatabaseConnString
        Sigma_Last_Manifestazione_Id = p_Sigma_Last_Manifestazione_ID
        Sigma_Last_Federazione_Id = p_Sigma_Last_Federazione_ID
        Sigma_Last_AccessConnString = p_LastAccessConnString
        Sigma_Last_MSSQLConnString = p_LastMSSQLConnString
        Sigma_Last_MYSQLConnString = p_LaseMYSQLConnString
    End Sub


    Public Enum DatabaseTypeENUM
        NOTSET = 0
        Access = 1
        MSSQL = 2
        MySQL = 3
        NO_Database = NOTSET ' 006_SigmaG7
    End Enum


    ''' <summary>
    ''' These initializers run before any constructor body, and both constructors assign these
    ''' fields, so the values here are replaced.
    ''' </summary>
    Public Sigma_Last_Manifestazione_Id As Integer = -1
    Public Sigma_Last_Federazione_Id As Integer = -1
    Public Sigma_Last_AccessConnString As String = ""
    Public Sigma_Last_MSSQLConnString As String = ""
    Public Sigma_Last_MYSQLConnString As String = ""


End Class

Imports commonobj

Public Class DisplayLogic_Logo
    Inherits DisplayLogic

    ''' <summary>
    ''' Adds nothing of its own; all behaviour comes from DisplayLogic.
    ''' </summary>
    Public Sub New(pManifestazione As Manifestazione)
        MyBase.New(pManifestazione)
    End Sub


End Class

' Adds nothing to DisplayLogic: presentation data for the whole Manifestazione comes from the base
' class alone.
Imports Crono

Public Class DisplayLogic_Presentazione_Manifestazione
    Inherits DisplayLogic

    Public Sub New(ByVal pManifestazione As commonObj.Manifestazione)

        MyBase.New(pManifestazione)

    End Sub

End Class

' Shows a club ranking and loads it once at construction. On top of the keys the base class writes
' for each club, it adds the ranking position under @@Z., using the same 1-based row numbers.
Imports commonObj
Public Class DisplayLogic_ClassificaSoc
    Inherits DisplayLogic_ClassificaSoc_Base


    Sub New(pManifestazione As Manifestazione, pSocReg As SocRegole)
        MyBase.new(pManifestazione, pSocReg)
        _NumGareDone = ""
        _NumGareTot = ""
        setClassifica()

    End Sub

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim _Dz As New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)
        Dim i As Integer
        Dim itm As SocRegole_Classifica
        Dim p As Integer = 0

        ' The base result (count minus one) is discarded; this method returns the last row number
        ' instead, which is the list count, or 0 for an empty list.
        MyBase.int_getData(_Manifestazione)
        For i = 0 To _SocRegoleClassifica.Count - 1
            p = i + 1
            itm = _SocRegoleClassifica(i)
            _ResultsData.Add("@@Z." & p, New SubstDataElement(itm.Classifica))
        Next
        Return p
    End Function

End Class

' Builds the substitution keys for a club ranking defined by a SocRegole rule. The constructor
' keeps the rule and its description, and setClassifica fetches the ranking through the event
' object. int_getData then writes a heading and one numbered group of keys per club. Subclasses
' must call setClassifica before int_getData, because the loop reads the stored list without
' checking it.
Imports commonObj
Public Class DisplayLogic_ClassificaSoc_Base
    Inherits DisplayLogic
    Protected _Descrizione As String = ""
    Protected _SocRegoleClassifica As List(Of SocRegole_Classifica)
    Protected _SocReg As SocRegole
    Protected _NumGareTot As String = ""
    Protected _NumGareDone As String = ""

    Sub New(pManifestazione As Manifestazione, pSocReg As SocRegole)
        MyBase.new(pManifestazione)
        _SocReg = pSocReg
        _NumGareDone = ""
        _NumGareTot = ""
        _Descrizione = _SocReg.Descrizione
    End Sub

    Protected Sub setClassifica()
        _SocRegoleClassifica = getClassifica()
    End Sub

    Protected Function getClassifica() As List(Of SocRegole_Classifica)
        ' Both race counters are reset to empty before every query, so each load starts from the
        ' same state.
        _NumGareDone = ""
        _NumGareTot = ""
        Return _Manifestazione.GetSocRegole_Classifica(_SocReg, _NumGareTot, _NumGareDone)
    End Function

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim _Dz As New Dizionario(MainForm.Prm_Lingua.DefaultLanguage)

        Dim NumMaxDisp As Integer = MyBase.int_getData(_Manifestazione)
        _ResultsData.Add("@@GARA.", New SubstDataElement(_SocReg.Descrizione))
        ' When the two counters differ, the heading joins the dictionary's ranking, Dopo and races
        ' words around the done count. When they match, including when both are still empty, only
        ' the ranking word is shown.
        If _NumGareDone <> _NumGareTot Then
            _ResultsData.Add("@@NGARE.", New SubstDataElement(_Dz.Classifica & " " & _Dz.Dopo & " " & _NumGareDone & " " & _Dz.Gare))
        Else
            _ResultsData.Add("@@NGARE.", New SubstDataElement(_Dz.Classifica))
        End If
        _ResultsData.Add("@@TGARE.", New SubstDataElement(_NumGareTot))
        Dim i As Integer
        Dim itm As SocRegole_Classifica
        For i = 0 To _SocRegoleClassifica.Count - 1
            Dim p As Integer = i + 1
            itm = _SocRegoleClassifica(i)
            _ResultsData.Add("@@P." & p, New SubstDataElement(itm.Punti.Trim))
            _ResultsData.Add("@@BANDIERE." & p, New SubstDataElement(Get_ImgBandiere_FilePath(itm.Squadra)))
            ' The names are read through the item's SocRegole view: @@SE. and @@SD. both carry the
            ' full description, while @@S. carries the short one.
            _ResultsData.Add("@@SE." & p, New SubstDataElement(CType(itm, SocRegole).Descrizione))
            _ResultsData.Add("@@SQ." & p, New SubstDataElement(itm.Squadra))
            _ResultsData.Add("@@SD." & p, New SubstDataElement(CType(itm, SocRegole).Descrizione))
            _ResultsData.Add("@@S." & p, New SubstDataElement(CType(itm, SocRegole).DescrBreve))
        Next
        ' Returns count minus one, so an empty ranking gives -1.
        Return _SocRegoleClassifica.Count - 1
    End Function
End Class

' Builds substitution data for a team standings graphic from one rule set. The constructor keeps
' the rule set and its description, and setClassifica fetches the ranking from the Manifestazione.
' int_getData then adds the heading keys and one numbered group of keys per ranking row.
' setClassifica must run before int_getData, because int_getData reads the list that setClassifica
' stores.
Imports commonObj

Public Class DisplayLogic_ClassificaSoc_Base
    Inherits DisplayLogic
    Protected _Descrizione As String = ""
    Protected _SocRegoleClassifica As List(Of SocRegole_Classifica)
    Protected _SocReg As SocRegole
    Protected _NumGareTot As String = ""
    Protected _NumGareDone As String = ""

    Public Sub New(pManifestazione As Manifestazione, pSocReg As SocRegole)
        MyBase.New(pManifestazione)
        _SocReg = pSocReg
        _NumGareDone = ""
        _NumGareTot = ""
        _Descrizione = Me._SocReg.Descrizione
    End Sub

    ''' <summary>
    ''' The base constructor does not call this, so each subclass has to call it before data is
    ''' requested. The podium subclass does so in its constructor.
    ''' </summary>
    Protected Sub setClassifica()
        Me._SocRegoleClassifica = Me.getClassifica
    End Sub

    Protected Function getClassifica() As List(Of SocRegole_Classifica)
        ' Both counters are cleared before they are passed to GetSocRegole_Classifica along with
        ' the rule set.
        _NumGareDone = ""
        _NumGareTot = ""
        Return Me._Manifestazione.GetSocRegole_Classifica(Me._SocReg, _NumGareTot, _NumGareDone)
    End Function

    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim _Dex As New commonObj.Dizionario(My.Settings.DefaultLanguage)

        MyBase.int_getData(_Manifestazione)
        _ResultsData.Add("@@GARA.", New SubstDataElement(Me._SocReg.Descrizione))

        ' When the done and total counts differ, the heading joins _Dex.Classifica, _Dex.Dopo, the
        ' done count and _Dex.Gare with spaces. When they match, including when both are empty,
        ' only _Dex.Classifica is shown.
        If (_NumGareDone <> _NumGareTot) Then
            _ResultsData.Add("@@NGARE.", New SubstDataElement(_Dex.Classifica & " " & _Dex.Dopo & " " & _NumGareDone & " " & _Dex.Gare))
        Else
            _ResultsData.Add("@@NGARE.", New SubstDataElement(_Dex.Classifica))
        End If
        _ResultsData.Add("@@TGARE.", New SubstDataElement(_NumGareTot))

        Dim i, b2 As Integer
        Dim sr As SocRegole_Classifica
        ' Keys are 1-based, so the row at index 0 becomes @@P.1, @@SQ.1 and so on. @@SE and @@SD
        ' carry the same description.
        For i = 0 To Me._SocRegoleClassifica.Count - 1
            b2 = i + 1
            sr = Me._SocRegoleClassifica(i)
            _ResultsData.Add("@@P." & b2, New commonObj.SubstDataElement(sr.Punti.Trim()))
            _ResultsData.Add("@@BANDIERE." & b2, New commonObj.SubstDataElement(Me.Get_ImgBandiere_FilePath(sr.Squadra)))
            _ResultsData.Add("@@SE." & b2, New commonObj.SubstDataElement(sr.Descrizione))
            _ResultsData.Add("@@SQ." & b2, New commonObj.SubstDataElement(sr.Squadra))
            _ResultsData.Add("@@SD." & b2, New commonObj.SubstDataElement(sr.Descrizione))
            _ResultsData.Add("@@S." & b2, New commonObj.SubstDataElement(sr.DescrBreve))
        Next

        ' An empty ranking returns -1, which the podium subclass treats as nothing to show.
        Return Me._SocRegoleClassifica.Count - 1
    End Function
End Class

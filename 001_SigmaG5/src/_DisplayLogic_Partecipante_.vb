' Participant result pages. DisplayLogic_Partecipante_Corsa only reuses
' DisplayLogic_Partecipante_Prestazioni, which adds performance, region, record and position
' fields on top of DisplayLogic_Partecipante. There are two constructor paths: by PettoraleAtleta
' and event index, or by participant object and race id, where an extra flag picks the final
' ranking.
Imports commonObj

Public Class DisplayLogic_Partecipante_Corsa
    Inherits DisplayLogic_Partecipante_Prestazioni

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal PettoraleAtleta As String, ByVal pEventoId As IndiceEvento)
        MyBase.New(pManifestazione, PettoraleAtleta, pEventoId)
    End Sub

End Class

Public Class DisplayLogic_Partecipante_Prestazioni
    Inherits DisplayLogic_Partecipante
    ''' <summary>
    ''' Set only through the participant-object constructors. When True, the position comes from
    ''' Classificaf instead of Classifica.
    ''' </summary>
    Private _IsFinale As Boolean = False


    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal PettoraleAtleta As String, ByVal pEventoId As IndiceEvento)
        MyBase.New(pManifestazione, PettoraleAtleta, pEventoId)

    End Sub

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal Pettorale_Atleta As String, ByVal p As Partecipante_gara, ByVal pGaraID As String, ByVal TitoloTurno As String)
        ' Without the flag, the non-final Classifica is used.
        Me.New(pManifestazione, Pettorale_Atleta, p, pGaraID, TitoloTurno, False)
    End Sub

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal Pettorale_Atleta As String, ByVal p As Partecipante_gara, ByVal pGaraID As String, ByVal TitoloTurno As String, ByVal p_isFinale As Boolean)
        MyBase.New(pManifestazione, Pettorale_Atleta, p, pGaraID, TitoloTurno)
        _IsFinale = p_isFinale
    End Sub

    Protected Overrides Function int_getData(ByVal _Manifestazione As Manifestazione) As Integer
        Dim Classifica As String = ""
        Dim i As Integer = MyBase.int_getData(_Manifestazione)

        _ResultsData.Add("@@P.", New SubstDataElement(Gara.displayTipoClOrPrestazione(_Partecipante.TipoCL.Trim, _Partecipante.Prestazione.prestazione)))
        _ResultsData.Add("@@R.", New SubstDataElement(_Partecipante.SocCodRegione))

        ' The record is shown only when the IsSottopancia setting is on, where the list pages
        ' check IsRisultatiAtleta. And evaluates both sides, so record must not be Nothing.
        If _Partecipante.record.Trim <> "" And MainForm.Prm_Record.IsSottopancia Then
            _ResultsData.Add("@@RK.", New SubstDataElement(_Partecipante.record.Trim))
        End If

        If _IsFinale Then
            Classifica = Gara.displayTipoClOrPrestazione(_Partecipante.TipoCL.Trim, _Partecipante.Classificaf)
        Else
            Classifica = Gara.displayTipoClOrPrestazione(_Partecipante.TipoCL.Trim, _Partecipante.Classifica)
        End If

        ' Any text Val reads as 0 ("", "0", or text not starting with a digit) leaves @@Z. empty,
        ' while "3" is kept.
        If Val(Classifica) = 0 Then
            Classifica = ""
        End If

        _ResultsData.Add("@@Z.", New SubstDataElement(Classifica))

        ' ReplaceDRecords runs only when the participant's race is set.
        If _Gara IsNot Nothing Then
            ReplaceDRecords(_Gara)
        End If
        Return i
    End Function
End Class

' Fills the athletes grid for a TabGaraBase tab, which takes its competition type as a string. A
' "*" is put before the name of any participant whose record field is not blank. For running
' competitions flagged IsCampestreStrada, the ranking column uses the trimmed Classificaf. Every
' other case uses Classifica.
Imports commonObj

Public Class TGCorsaLunga
    Inherits TabGaraBase
    Private Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(pManifestazione As Manifestazione, pGaraID As String, pTipoGara As String, pControlcheckedDelegate As Interfaces.ControlChecked, isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate, isinmultipla)

        InitializeComponent()

    End Sub
    Protected Overrides Sub RefreshGrid(s As SingoloEvento)
        Dim o As Atleta_Gara
        ' Reset on every pass, so one participant's marker never carries over to the next.
        Dim strRecord As String = ""
        Grd_Atleti.Rows.Clear()
        For Each o In s.Partecipanti
            ' A record of only spaces trims to "", so that participant gets no marker.
            If o.record.Trim <> "" Then
                strRecord = "*"
            Else
                strRecord = ""
            End If
            ' The competition is looked up again for each participant. The grid layout is the same
            ' in all three branches; only the ranking source differs.
            If _Manifestazione.getgara(s.CodiceGara).IsGaraCorsa Then
                If CType(_Manifestazione.getgara(s.CodiceGara), GaraCorsa).IsCampestreStrada Then
                    ' Trimming before padding turns " 7 " into "7" and then " 7". Without the
                    ' trim, the extra spaces would already make it three characters wide.
                    Dim cl As String = o.Classificaf.Trim
                    Grd_Atleti.Rows.Add(o.PettoraleGara, o.PosizioneTurno.PadLeft(2), strRecord & o.AtletiNominativo, o.SocDescrizioneAbbreviata, Gara.DisplayTipoClOrPrestazione(o.TipoCL, o.Prestazione.prestazione, DisplayDataManager.Get_Default_Language), cl.PadLeft(2))
                Else
                    Grd_Atleti.Rows.Add(o.PettoraleGara, o.PosizioneTurno.PadLeft(2), strRecord & o.AtletiNominativo, o.SocDescrizioneAbbreviata, Gara.DisplayTipoClOrPrestazione(o.TipoCL, o.Prestazione.prestazione, DisplayDataManager.Get_Default_Language), o.Classifica.PadLeft(2))
                End If
            Else

                Grd_Atleti.Rows.Add(o.PettoraleGara, o.PosizioneTurno.PadLeft(2), strRecord & o.AtletiNominativo, o.SocDescrizioneAbbreviata, Gara.DisplayTipoClOrPrestazione(o.TipoCL, o.Prestazione.prestazione, DisplayDataManager.Get_Default_Language), o.Classifica.PadLeft(2))
            End If
        Next
    End Sub
    Protected Overrides Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
        ' Corsa detail is shown with the "Partecipante_Risultati_Corsa" template.
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Corsa(_Manifestazione, "Partecipante_Risultati_Corsa", Pettorale, EventoID)
    End Sub


End Class

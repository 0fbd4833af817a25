' Lists an event's participants in the athletes grid and passes a bib's detail request to the
' display manager. The constructors only forward their arguments to TG_BasePedana and then build
' the designer controls. The base class decides when RefreshGrid and Partecipante_Prestazioni run.
Imports commonObj

Public Class TGAlto
    Inherits TG_BasePedana

    Private Sub New()
        MyBase.New()
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()

    End Sub
    Public Sub New(pManifestazione As Manifestazione, pGaraID As String, pTipoGaraE As Gara.TipoGaraEnum, pControlcheckedDelegate As commonObj.Interfaces.ControlChecked, isinmultipla As Boolean)
        MyBase.new(pManifestazione, pGaraID, pTipoGaraE, pControlcheckedDelegate, isinmultipla)
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Clears the grid and rebuilds it with one row per participant, in Partecipanti order.
    ''' Position and ranking are left-padded to two characters so that, for example, "3" shows as "
    ''' 3" and lines up with "12".
    ''' </summary>
    Protected Overrides Sub RefreshGrid(s As SingoloEvento)
        Grd_Atleti.Rows.Clear()

        For Each o As Atleta_Gara In s.Partecipanti
            Grd_Atleti.Rows.Add(o.PettoraleGara, o.PosizioneTurno.PadLeft(2), o.AtletiNominativo, o.SocDescrizioneAbbreviata, Gara.DisplayTipoClOrPrestazione(o.TipoCL, o.Prestazione.prestazione, DisplayDataManager.Get_Default_Language), o.Classifica.PadLeft(2))
        Next
    End Sub
    ''' <summary>
    ''' The template name is fixed for this tab.
    ''' </summary>
    Protected Overrides Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Alto(_Manifestazione, "Risultati_Atleta_Alto", Pettorale, EventoID)
    End Sub

End Class

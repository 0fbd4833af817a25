''' <summary>
''' Shows the participants of a road or running event in a grid and lets the operator send its
''' results or classifications to display outputs through two groups of five checkboxes. RefreshGrid
''' rebuilds every row from the event's participants and, on each call, shows only the checkboxes
''' whose matching connection string in MainForm.Prm_CorsaSuStrada is non-empty. Checking a box
''' first notifies the owner through the delegate passed to the constructor, then asks
''' MainForm.DisplayDataMan to show the data, passing the box's name. Unchecking a box hides the
''' output through MainForm.sigma_Controller.
''' </summary>
Public Class TGCorsaSuStrada
    Inherits TG_BaseCron

    ''' <summary>
    ''' Runs only InitializeComponent, without the base arguments; being private, outside code must
    ''' use the parameterized constructor.
    ''' </summary>
    Private Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New(pManifestazione As Manifestazione, pGaraID As String, pTipoGara As String, pControlcheckedDelegate As Interfaces.ControlChecked, isinmultipla As Boolean)
        ' The base constructor receives all five arguments before the designer controls are
        ' created.
        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate, isinmultipla)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Protected Overrides Sub RefreshGrid(s As SingoloEvento)
        Dim x As Atleta_Gara
        Dim st As String = ""
        ' Clearing first makes each refresh a full rebuild, so no stale rows survive.
        Grd_Atleti.Rows.Clear()

        For Each x In s.Partecipanti
            ' Trim makes a whitespace-only record count as empty; any other record prefixes the
            ' name with "*", as "*Rossi".
            If x.record.Trim <> "" Then
                st = "*"
            Else
                st = ""
            End If

            ' Se la corsa è su strada allora visualizziamo il crono e non la classifica degli atleti
            If _Manifestazione.getGara(s.CodiceGara).isGaraCorsa Then
                ' The cast is reached only after isGaraCorsa is true. Only campestre or road races
                ' use Classificaf; the other two branches add identical rows from Classifica.
                If CType(_Manifestazione.getGara(s.CodiceGara), GaraCorsa).isCampestreStrada Then
                    Dim sC As String = x.Classificaf.Trim
                    ' PadLeft(2) right-aligns short values, so "5" becomes " 5" while "12" is
                    ' unchanged.
                    Grd_Atleti.Rows.Add(x.PettoraleGara, x.PosizioneTurno.PadLeft(2), st & x.AtletiNominativo, x.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(x.TipoCL, x.Prestazione.prestazione), sC.PadLeft(2))
                Else
                    Grd_Atleti.Rows.Add(x.PettoraleGara, x.PosizioneTurno.PadLeft(2), st & x.AtletiNominativo, x.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(x.TipoCL, x.Prestazione.prestazione), x.Classifica.PadLeft(2))
                End If

            Else
                Grd_Atleti.Rows.Add(x.PettoraleGara, x.PosizioneTurno.PadLeft(2), st & x.AtletiNominativo, x.SocDescrizioneAbbreviata, Gara.displayTipoClOrPrestazione(x.TipoCL, x.Prestazione.prestazione), x.Classifica.PadLeft(2))

            End If
        Next
        ' A blank connection string hides its checkbox, so that output cannot be selected.
        Check1.Visible = CBool(IIf(MainForm.Prm_CorsaSuStrada.ConnString1 = "", False, True))
        Check2.Visible = CBool(IIf(MainForm.Prm_CorsaSuStrada.ConnString2 = "", False, True))
        Check3.Visible = CBool(IIf(MainForm.Prm_CorsaSuStrada.ConnString3 = "", False, True))
        Check4.Visible = CBool(IIf(MainForm.Prm_CorsaSuStrada.ConnString4 = "", False, True))
        Check5.Visible = CBool(IIf(MainForm.Prm_CorsaSuStrada.ConnString5 = "", False, True))

        Classifica_STRADA1.Visible = CBool(IIf(MainForm.Prm_CorsaSuStrada.ConnString_Classifica1 = "", False, True))
        Classifica_STRADA2.Visible = CBool(IIf(MainForm.Prm_CorsaSuStrada.ConnString_Classifica2 = "", False, True))
        Classifica_STRADA3.Visible = CBool(IIf(MainForm.Prm_CorsaSuStrada.ConnString_Classifica3 = "", False, True))
        Classifica_STRADA4.Visible = CBool(IIf(MainForm.Prm_CorsaSuStrada.ConnString_Classifica4 = "", False, True))
        Classifica_STRADA5.Visible = CBool(IIf(MainForm.Prm_CorsaSuStrada.ConnString_Classifica5 = "", False, True))
    End Sub
    Protected Overrides Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Corsa(_Manifestazione, "Risultati_Atleta_Corsa", Pettorale, EventoID)
    End Sub
    Private Sub Check_CheckedChanged(sender As Object, e As EventArgs) Handles Check1.CheckedChanged, Check2.CheckedChanged, Check3.CheckedChanged, Check4.CheckedChanged, Check5.CheckedChanged
        ' The delegate runs on both check and uncheck, before the display call.
        ControlCheckedDelegate.Invoke(sender, "CheckCorsaSuStrada")
        If CType(sender, CheckBox).Checked = True Then
            Dim C_Name As String = CType(sender, CheckBox).Name
            ' The checkbox name tells the called method which of the five boxes fired; CInt throws
            ' if _garaID is not numeric.
            MainForm.DisplayDataMan.Corsa_su_Strada(_Manifestazione, "RISULTATISTRADA", CInt(_garaID), C_Name, MainForm.Prm_CorsaSuStrada, My.Settings.SigmaDB)
        Else
            MainForm.sigma_Controller.HideCorsaStrada()
        End If

    End Sub
    Private Sub Classifica_STRADA_CheckedChanged(sender As Object, e As EventArgs) Handles Classifica_STRADA1.CheckedChanged, Classifica_STRADA2.CheckedChanged, Classifica_STRADA3.CheckedChanged, Classifica_STRADA4.CheckedChanged, Classifica_STRADA5.CheckedChanged
        ControlCheckedDelegate.Invoke(sender, "CheckCorsaSuStrada")
        If CType(sender, CheckBox).Checked = True Then
            Dim C_Name As String = CType(sender, CheckBox).Name
            ' Same flow as Check_CheckedChanged but for the society classification, and unchecking
            ' hides the left layer instead of the road-race output.
            MainForm.DisplayDataMan.Classifica_Strada(_Manifestazione, "RISULTATISTRADA_SOC", CInt(_garaID), C_Name, MainForm.Prm_CorsaSuStrada, My.Settings.SigmaDB)

        Else
            MainForm.sigma_Controller.HideLayerLeft()
        End If
    End Sub
End Class

' Lists a race event's participants in a grid and lets the operator show or hide road-race results
' and standings through two sets of five checkboxes. RefreshGrid rebuilds the grid from the
' event's participants and then sets each checkbox visible only when its matching connection
' string in MainForm.Prm_CorsaSuStrada is non-empty. Each checkbox handler first calls the
' delegate given to the constructor. It then either asks MainForm.DisplayDataMan to render the
' output, identified by the checkbox's Name, or asks MainForm.sigma_Controller to hide it.
Imports commonObj
Public Class TGCorsaSuStrada
    Inherits TG_BaseCron

    ''' <summary>
    ''' Only initializes the designer components; the public constructor is the one that supplies
    ''' the event data.
    ''' </summary>
    Private Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The race type enum is passed to the base class as an Integer, and the delegate is the one
    ''' both checkbox handlers call.
    ''' </summary>
    Public Sub New(pManifestazione As Manifestazione, pGaraID As String, pTipoGaraE As Gara.tipoGaraEnum, pControlcheckedDelegate As Interfaces.ControlChecked, ByVal isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, CInt(pTipoGaraE), pControlcheckedDelegate, isinmultipla)

        InitializeComponent()

    End Sub
    Protected Overrides Sub RefreshGrid(s As commonObj.SingoloEvento)
        Dim myatleta As commonObj.Atleta_Gara
        Dim rec = ""

        ' Clearing first stops repeated refreshes from stacking duplicate rows.
        Grd_Atleti.Rows.Clear()

        For Each myatleta In s.Partecipanti
            ' A non-blank record puts "*" before the athlete's name; rec is reset in the Else
            ' branch so the star does not carry over to the next athlete.
            If myatleta.record.Trim <> "" Then
                rec = "*"
            Else
                rec = ""
            End If
            'MODIFICA PER EVITARE DI DOVER RICOMPILARE IL PGM...
            If _Manifestazione.getgara(s.codicegara).IsGaraCorsa Then
                ' When IsCampestreStrada is true, the last column shows Classificaf instead of
                ' Classifica. It is trimmed before padding, so " 3 " becomes "3" and then " 3".
                If CType(_Manifestazione.getgara(s.codicegara), GaraCorsa).IsCampestreStrada Then
                    Dim cla = myatleta.Classificaf.Trim 'nel caso di gara differenita
                    Grd_Atleti.Rows.Add(myatleta.pettoraleGara, _
                                        myatleta.posizioneTurno.PadLeft(2), rec + myatleta.AtletiNominativo, myatleta.SocDescrizioneAbbreviata, gara.DisplayTipoClOrPrestazione(myatleta.tipocl, myatleta.prestazione.prestazione, DisplayDataManager.Get_Default_Language), cla.PadLeft(2))
                Else
                    Grd_Atleti.Rows.Add(myatleta.pettoraleGara, _
                                        myatleta.posizioneTurno.PadLeft(2), rec + myatleta.AtletiNominativo, myatleta.SocDescrizioneAbbreviata, gara.DisplayTipoClOrPrestazione(myatleta.tipocl, myatleta.prestazione.prestazione, DisplayDataManager.Get_Default_Language), myatleta.Classifica.PadLeft(2))
                End If
            Else
                Grd_Atleti.Rows.Add(myatleta.pettoraleGara, _
                                    myatleta.posizioneTurno.PadLeft(2), rec + myatleta.AtletiNominativo, myatleta.SocDescrizioneAbbreviata, gara.DisplayTipoClOrPrestazione(myatleta.tipocl, myatleta.prestazione.prestazione, DisplayDataManager.Get_Default_Language), myatleta.Classifica.PadLeft(2))
            End If
        Next
        'quando viene resettato il grid del cronometro, fa anche da init
        Check1.Visible = IIf(MainForm.Prm_CorsaSuStrada.ConnString1 = "", False, True)
        ' As with Check1, a checkbox shows only when its connection string is non-empty, so
        ' unconfigured outputs cannot be selected.
        Check2.Visible = IIf(MainForm.Prm_CorsaSuStrada.ConnString2 = "", False, True)
        Check3.Visible = IIf(MainForm.Prm_CorsaSuStrada.ConnString3 = "", False, True)
        Check4.Visible = IIf(MainForm.Prm_CorsaSuStrada.ConnString4 = "", False, True)
        Check5.Visible = IIf(MainForm.Prm_CorsaSuStrada.ConnString5 = "", False, True)
        ' The standings checkboxes follow the same rule, using the ConnString_Classifica1 to 5
        ' settings.
        Classifica_STRADA1.Visible = IIf(MainForm.Prm_CorsaSuStrada.ConnString_Classifica1 = "", False, True)
        Classifica_STRADA2.Visible = IIf(MainForm.Prm_CorsaSuStrada.ConnString_Classifica2 = "", False, True)
        Classifica_STRADA3.Visible = IIf(MainForm.Prm_CorsaSuStrada.ConnString_Classifica3 = "", False, True)
        Classifica_STRADA4.Visible = IIf(MainForm.Prm_CorsaSuStrada.ConnString_Classifica4 = "", False, True)
        Classifica_STRADA5.Visible = IIf(MainForm.Prm_CorsaSuStrada.ConnString_Classifica5 = "", False, True)

    End Sub

    Protected Overrides Sub Partecipante_Prestazioni(ByVal Pettorale As String, EventoID As commonObj.IndiceEvento)

        ' Detailed results are rendered through the "Risultati_Atleta_Corsa" template for the
        ' given bib and event.
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Corsa(_Manifestazione, "Risultati_Atleta_Corsa", Pettorale, EventoID)

    End Sub
#Region "eventi generati dalla pulsantiera"

    ''' <summary>
    ''' One handler serves all five checkboxes; the sender's Name tells Corsa_su_Strada which output
    ''' was chosen.
    ''' </summary>
    Private Sub Check_CheckedChanged(sender As Object, e As EventArgs) Handles Check1.CheckedChanged, Check2.CheckedChanged, Check3.CheckedChanged, Check4.CheckedChanged, Check5.CheckedChanged

        ' The delegate is called on both check and uncheck, before the state is tested.
        Me.ControlCheckedDelegate((CType(sender, CheckBox)), "CheckCorsaSuStrada")  'ESCLUDE ALTRI CONTROL CHECKED

        If CType(sender, CheckBox).Checked Then

            Dim nome = CType(sender, CheckBox).Name

            MainForm.DisplayDataMan.Corsa_su_Strada(_Manifestazione, "RISULTATISTRADA", _garaID, nome, MainForm.Prm_CorsaSuStrada, MainForm.Prm_Database.SigmaDatabaseConnString, MainForm.Prm_Database.SigmaDatabaseType)

        Else
            ' Unchecking hides the output through HideCorsaStrada.
            MainForm.sigma_Controller.HideCorsaStrada()
        End If

    End Sub

    ''' <summary>
    ''' Mirrors Check_CheckedChanged, but uses the "RISULTATISTRADA_SOC" template and hides through
    ''' HideLayerLeft.
    ''' </summary>
    Private Sub Classifica_STRADA_CheckedChanged(sender As Object, e As EventArgs) Handles Classifica_STRADA1.CheckedChanged, Classifica_STRADA2.CheckedChanged, Classifica_STRADA3.CheckedChanged, Classifica_STRADA4.CheckedChanged, Classifica_STRADA5.CheckedChanged
        Me.ControlCheckedDelegate((CType(sender, CheckBox)), "CheckCorsaSuStrada")  'ESCLUDE ALTRI CONTROL CHECKED

        If CType(sender, CheckBox).Checked Then

            Dim nome = CType(sender, CheckBox).Name

            MainForm.DisplayDataMan.Classifica_Strada(_Manifestazione, "RISULTATISTRADA_SOC", _garaID, nome, MainForm.Prm_CorsaSuStrada, MainForm.Prm_Database.SigmaDatabaseConnString, MainForm.Prm_Database.SigmaDatabaseType)

        Else
            MainForm.sigma_Controller.HideLayerLeft()
        End If
    End Sub
#End Region
End Class

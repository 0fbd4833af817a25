Imports commonObj

Public Class TGCorsa
    Inherits TG_BaseCron


    ''' <summary>
    ''' Being private, this parameterless constructor only builds the controls; other code must use
    ''' the public constructor, which also sets up the base class.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The base class receives the event, race ID, race type, checked callback and multiple-event
    ''' flag before the controls are built.
    ''' </summary>
    Public Sub New(pManifestazione As Manifestazione, pGaraID As String, pTipoGaraE As Gara.TipoGaraEnum, pControlcheckedDelegate As Interfaces.ControlChecked, isinmultipla As Boolean)

        MyBase.New(pManifestazione, pGaraID, pTipoGaraE, pControlcheckedDelegate, isinmultipla)
        InitializeComponent()


    End Sub

    Private Sub TGCorsa_Resize(sender As Object, e As EventArgs) Handles Me.Resize


    End Sub

    ''' <summary>
    ''' Columns are bib, order, name, club, performance and rank. A "*" before the name marks a
    ''' record. PadLeft(2) right-aligns one-digit values, so "5" becomes " 5".
    ''' </summary>
    Protected Overrides Sub RefreshGrid(s As SingoloEvento)
        ' Clearing first makes each refresh rebuild the grid from s.Partecipanti instead of
        ' appending duplicate rows.
        Grd_Atleti.Rows.Clear()

        Dim o As Atleta_Gara
        Dim Strrecord As String = ""
        For Each o In s.Partecipanti
            ' A record made only of spaces counts as no record, and both branches set Strrecord so
            ' a marker never carries over to the next athlete.
            If o.record.Trim <> "" Then
                Strrecord = "*"
            Else
                Strrecord = ""
            End If
            ' Cross-country and road races show the final ranking Classificaf, trimmed, instead of
            ' Classifica.
            If _Manifestazione.getgara(s.CodiceGara).IsGaraCorsa Then
                ' The cast is reached only after IsGaraCorsa is true for the same race code.
                If CType(_Manifestazione.getgara(s.CodiceGara), GaraCorsa).IsCampestreStrada Then
                    ' Trimming before PadLeft(2) turns " 3 " into "3" and then " 3"; the other
                    ' branches pad Classifica without trimming it.
                    Dim cl As String = o.Classificaf.Trim
                    Grd_Atleti.Rows.Add(o.PettoraleGara, o.PosizioneTurno.PadLeft(2), Strrecord & o.AtletiNominativo, o.SocDescrizioneAbbreviata, Gara.DisplayTipoClOrPrestazione(o.TipoCL, o.Prestazione.prestazione, DisplayDataManager.Get_Default_Language), cl.PadLeft(2))
                Else
                    Grd_Atleti.Rows.Add(o.PettoraleGara, o.PosizioneTurno.PadLeft(2), Strrecord & o.AtletiNominativo, o.SocDescrizioneAbbreviata, Gara.DisplayTipoClOrPrestazione(o.TipoCL, o.Prestazione.prestazione, DisplayDataManager.Get_Default_Language), o.Classifica.PadLeft(2))
                End If
            Else

                Grd_Atleti.Rows.Add(o.PettoraleGara, o.PosizioneTurno.PadLeft(2), Strrecord & o.AtletiNominativo, o.SocDescrizioneAbbreviata, Gara.DisplayTipoClOrPrestazione(o.TipoCL, o.Prestazione.prestazione, DisplayDataManager.Get_Default_Language), o.Classifica.PadLeft(2))
            End If

        Next
    End Sub
    ''' <summary>
    ''' The detail view for this bib in the given event is handled by MainForm.DisplayDataMan.
    ''' </summary>
    Protected Overrides Sub Partecipante_Prestazioni(Pettorale As String, EventoID As IndiceEvento)
        ' "Risultati_Atleta_Corsa" names the template for the athlete's detail page.
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Corsa(_Manifestazione, "Risultati_Atleta_Corsa", Pettorale, EventoID)
    End Sub

End Class

''' <summary>
''' A race tab on TG_BaseCron that lists one SingoloEvento's participants in Grd_Atleti. It opens a
''' bib's detail view through MainForm.DisplayDataMan. The private parameterless constructor only
''' runs InitializeComponent; the public constructor passes the race data to the base first. Each
''' participant becomes a six-column row: bib, turn position, name, abbreviated team, performance
''' text and a ranking column.
''' </summary>
Public Class TGCorsa
    Inherits Sigma_G5.TG_BaseCron

    Private Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal pManifestazione As Manifestazione,
                   ByVal pGaraID As String,
                   ByVal pTipoGara As String,
                   ByVal pControlcheckedDelegate As Interfaces.ControlChecked,
                   isinmultipla As Boolean)

        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate, isinmultipla)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub TGCorsa_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' usato per le gare lunghe
    ''' ( per non averlo a video in automatico...sono in multitab
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub RefreshGrid(ByVal s As SingoloEvento)
        Dim a As Atleta_Gara
        Dim c As String = ""
        Me.Grd_Atleti.Rows.Clear()
        ' Each element of Partecipanti is assigned to an Atleta_Gara variable, so every
        ' participant must be an Atleta_Gara for the loop to run.
        For Each a In s.Partecipanti
            ' A non-blank record puts an asterisk before the name. c is set on every pass, so the
            ' mark never carries over to the next participant.
            If a.record.Trim <> "" Then
                c = "*"
            Else
                c = ""
            End If
            ' For a GaraCorsa whose isCampestreStrada is true, the last column shows the trimmed
            ' Classificaf; otherwise it shows Classifica. Both are padded to width 2, so "3" shows
            ' as " 3" and "12" is unchanged.
            If Me._Manifestazione.getgara(s.CodiceGara).isGaraCorsa Then
                If CType(Me._Manifestazione.getgara(s.CodiceGara), GaraCorsa).isCampestreStrada Then
                    'gara di corsa tipo campestre 
                    'passare le due prestazioni tipo cl primo arrivati precedente come unico dato da qui
                    Dim x As String = a.Classificaf.Trim
                    Me.Grd_Atleti.Rows.Add(New Object() {a.PettoraleGara, a.PosizioneTurno.PadLeft(2),
                                           c & a.AtletiNominativo, a.SocDescrizioneAbbreviata,
                                           Gara.displayTipoClOrPrestazione(a.TipoCL, a.Prestazione.prestazione), x.PadLeft(2)})
                Else
                    Me.Grd_Atleti.Rows.Add(New Object() {a.PettoraleGara, a.PosizioneTurno.PadLeft(2),
                                           c & a.AtletiNominativo, a.SocDescrizioneAbbreviata,
                                           Gara.displayTipoClOrPrestazione(a.TipoCL, a.Prestazione.prestazione), a.Classifica.PadLeft(2)})
                End If
            Else

                Me.Grd_Atleti.Rows.Add(New Object() {a.PettoraleGara, a.PosizioneTurno.PadLeft(2),
                                           c & a.AtletiNominativo, a.SocDescrizioneAbbreviata,
                                           Gara.displayTipoClOrPrestazione(a.TipoCL, a.Prestazione.prestazione), a.Classifica.PadLeft(2)})
            End If
        Next

    End Sub

#Region "overriding"

    Protected Overrides Sub Partecipante_Prestazioni(ByVal Pettorale As String, ByVal EventoID As IndiceEvento)
        ' Uses the view name Risultati_Atleta_Corsa. TGCorsaLunga passes a different name to the
        ' same call.
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Corsa(_Manifestazione, "Risultati_Atleta_Corsa", Pettorale, EventoID)
    End Sub
#End Region

End Class

''' <summary>
''' A race tab on TabGaraBase that lists one SingoloEvento's participants in Grd_Atleti and opens a
''' bib's detail view through MainForm.DisplayDataMan. RefreshGrid rebuilds the grid from empty on
''' every call, with six columns per participant. The last column switches between Classificaf and
''' Classifica depending on the race kind. Its grid code matches TGCorsa's line for line. The two
''' differ in base class, in the private constructor's implicit base call, and in the view name
''' passed for participant details.
''' </summary>
Public Class TGCorsaLunga
    Inherits Sigma_G5.TabGaraBase

    ''' <summary>
    ''' With no explicit MyBase.New, the base's parameterless constructor runs implicitly before
    ''' InitializeComponent.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String,
                   ByVal pTipoGara As String,
                   ByVal pControlcheckedDelegate As Interfaces.ControlChecked, isinmultipla As Boolean)
        MyBase.New(pManifestazione, pGaraID, pTipoGara, pControlcheckedDelegate, isinmultipla)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' usato per le gare lunghe
    ''' ( per non averlo a video in automatico...sono in multitab
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub RefreshGrid(ByVal s As SingoloEvento)
        Dim a As Atleta_Gara
        Dim c As String = ""
        ' Clearing first makes each refresh replace the rows rather than add to them.
        Me.Grd_Atleti.Rows.Clear()
        For Each a In s.Partecipanti
            ' An asterisk before the name flags a participant whose record is not blank.
            If a.record.Trim <> "" Then
                c = "*"
            Else
                c = ""
            End If
            If Me._Manifestazione.getgara(s.CodiceGara).isGaraCorsa Then
                ' The cast to GaraCorsa is reached only after isGaraCorsa has returned true.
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
        ' Uses the view name Partecipante_Risultati_Corsa for the participant's detail.
        MainForm.DisplayDataMan.Partecipante_DettaglioRisultati_Corsa(_Manifestazione, "Partecipante_Risultati_Corsa", Pettorale, EventoID)
    End Sub
#End Region

End Class

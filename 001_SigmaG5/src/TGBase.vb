''' <summary>
''' Base for race panels. The public constructor records the event, race id, race type and checkbox
''' callback, and reads the race status once from the event. GetIndiceGara, refreshdata and
''' clear_CK_RK are overridable, and their base versions do nothing or return Nothing. PlayInno
''' builds an anthem file path from the first-placed team, for a single race or a combined ranking,
''' and hands it to the main form's controller. StopInno stops that playback.
''' </summary>
Public Class TGBase

    Protected ControlCheckedDelegate As Interfaces.ControlChecked
    Protected _TipoGara As String
    Protected _Manifestazione As Manifestazione
    Protected _garaID As String
    Protected _gara_status As Gara_Status

    Private IsReleaseRequired As Boolean
    Public Overridable Sub clear_CK_RK(ByVal isSet As Boolean)

    End Sub
    Public ReadOnly Property Tipogara As String
        Get
            Return _TipoGara
        End Get
    End Property
    Public ReadOnly Property garaID As String
        Get
            Return _garaID
        End Get
    End Property

    Protected Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal pTipoGara As String, pControlcheckedDelegate As Interfaces.ControlChecked)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _TipoGara = pTipoGara
        Me.ControlCheckedDelegate = pControlcheckedDelegate
        _Manifestazione = pManifestazione
        _garaID = pGaraID
        ' The status is read once at construction, and pManifestazione must not be Nothing or this
        ' call throws.
        _gara_status = _Manifestazione.getGaraStatus(_garaID)
    End Sub

    Public Overridable Function GetIndiceGara() As IndiceGara
        Return Nothing
    End Function
    Public Overridable Sub refreshdata()

    End Sub

    Protected Sub PlayInno(ByVal IsMultipla As Boolean)
        Dim VideoFilesound As String = ""
        If Not IsMultipla Then
            ' For a single race, the team of the position-1 entry names the file, so team "ITA"
            ' gives "ITA.mp3".
            Dim tmp As List(Of Partecipante_gara) = _Manifestazione.GetPartecipanti_ClassificaF_Podio(_Manifestazione.getgara(_garaID), 1)
            If tmp.Count > 0 Then
                VideoFilesound = tmp.Item(0).Squadra & ".mp3"
            End If
        Else
            Dim tmp As List(Of Classifica_Combinate) = _Manifestazione.GetCombinate_Classifica_Podio(_garaID, 1)
            If tmp.Count > 0 Then
                VideoFilesound = tmp.Item(0).Squadra.Squadra & ".mp3"
            End If
        End If
        ' The inni folder sits one level above HtmlTemplatePath. With an empty podium, the file
        ' name stays empty and the path ends at the folder itself.
        VideoFilesound = My.Settings.HtmlTemplatePath & "\..\inni\" & VideoFilesound
        My.Forms.MainForm.sigma_Controller.PlaySound(VideoFilesound)
    End Sub

    ''' <summary>
    ''' The parameterless form plays the single-race anthem.
    ''' </summary>
    Protected Sub PlayInno()
        Call PlayInno(False)
    End Sub

    Protected Sub StopInno()
        My.Forms.MainForm.sigma_Controller.stopSound()
    End Sub
    Private Sub TGBase_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class

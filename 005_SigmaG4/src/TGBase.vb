' Base for the Windows Forms views of one gara within a Manifestazione. The public constructor
' stores the gara identifiers and delegates, and reads the gara status once. The overridable hooks
' do nothing here and are left for derived classes. PlayInno picks the winning team's mp3 and
' plays it through a DirectShow filter graph kept in private fields. StopInno stops and releases
' that same graph, so it relies on PlayInno having run first.
Imports System.Runtime.InteropServices
Imports DirectShowLib
Public Class TGBase
    Protected ControlCheckedDelegate As Interfaces.ControlChecked
    Protected _TipoGara As String
    Protected _Manifestazione As Manifestazione
    Protected _garaID As String
    Protected _HtmlDisplayManagerDelegate As Interfaces.DisplayHtml
    Protected _gara_status As Gara_Status
    ReadOnly Property Tipogara() As String
        Get
            Return _TipoGara
        End Get
    End Property


    ReadOnly Property garaID() As String
        Get
            Return _garaID
        End Get
    End Property


    ''' <summary>
    ''' Leaves every field unset and skips the status lookup.
    ''' </summary>
    Protected Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pGaraID As String, ByVal HtmlDisplayManagerDelegate As Interfaces.DisplayHtml, ByVal pTipoGara As String, ByVal pControlcheckedDelegate As Interfaces.ControlChecked)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _TipoGara = pTipoGara
        Me.ControlCheckedDelegate = pControlcheckedDelegate
        _Manifestazione = pManifestazione
        _garaID = pGaraID
        Me._HtmlDisplayManagerDelegate = HtmlDisplayManagerDelegate
        ' The status is read only here, so later changes to the gara are not reflected.
        _gara_status = _Manifestazione.getGaraStatus(_garaID)

    End Sub
    ''' <summary>
    ''' Returns Nothing unless a derived class overrides it, so callers must handle Nothing.
    ''' </summary>
    Overridable Function GetIndiceGara() As IndiceGara
        Return Nothing
    End Function
    ''' <summary>
    ''' Sovrascrive l'evento refreshdata della classe base
    ''' </summary>
    Overridable Sub refreshdata() 

    End Sub
    Overridable Sub clear_CK_RK(ByVal isSet As Boolean)

    End Sub
    Private fg As FilterGraph
    Private ifg2 As IFilterGraph2
    Private imc As IMediaControl
    Private ime As IMediaEvent
    Dim ev As EventCode
    Dim IsReleaseRequired As Boolean
    Protected Sub PlayInno(ByVal IsMultipla As Boolean)
        ' Stays empty when no team holds podium position 1. RenderFile then gets the inni folder
        ' path, fails, and the catch releases the graph.
        Dim InnoFile As String = ""
        If Not (IsMultipla) Then
            Dim partecipanti As List(Of Partecipante_gara) = _Manifestazione.GetPartecipanti_ClassificaF_Podio(_Manifestazione.getgara(_garaID), 1)
            If (partecipanti.Count > 0) Then
                Dim partecipante = partecipanti.Item(0)
                InnoFile = partecipante.Squadra + ".mp3"
            End If
        Else
            Dim partecipanti As List(Of Classifica_Combinate) = _Manifestazione.GetCombinate_Classifica_Podio(_garaID, 1)
            If (partecipanti.Count > 0) Then
                Dim partecipante = partecipanti.Item(0)
                InnoFile = partecipante.Squadra.Squadra + ".mp3"
            End If
        End If

        ' For example, a Squadra of "ITA" resolves to HtmlTemplatePath\..\inni\ITA.mp3.
        InnoFile = My.Settings.HtmlTemplatePath + "\..\inni\" + InnoFile
        Dim hr As Integer = 0
        Try
            ' Make a new filter graph
            fg = New FilterGraph()
            ' Set before RenderFile and Run, so a failure in either still releases the COM graph
            ' in the catch.
            IsReleaseRequired = True
            ' All three fields are casts of the same COM object, so releasing fg leaves none of
            ' them usable.
            ifg2 = fg
            imc = fg
            ime = fg
            ' Have the graph build the filters
            hr = ifg2.RenderFile(InnoFile, vbNullString)
            DsError.ThrowExceptionForHR(hr)
            ' Have the graph start playing
            hr = imc.Run()
            DsError.ThrowExceptionForHR(hr)
        Catch ex As Exception
            ' Errors are swallowed here, so a failure means no sound and no message.
            If IsReleaseRequired Then
                If System.Runtime.InteropServices.Marshal.IsComObject(fg) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(fg)
                IsReleaseRequired = False
            End If
        Finally
        End Try


    End Sub
    Protected Sub PlayInno()
        PlayInno(False)

    End Sub

    Protected Sub StopInno()

        Try
            ' If the graph is running, put it into the stopped state.
            imc.Stop()
        Catch ex As Exception

        Finally

            ' Any failure of Stop is swallowed, including imc being Nothing when PlayInno never
            ' ran. After the first release the flag is False, so later calls release nothing.
            If (IsReleaseRequired) Then
                If System.Runtime.InteropServices.Marshal.IsComObject(fg) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(fg)
                IsReleaseRequired = False
            End If

        End Try


    End Sub

    Private Sub TGBase_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class

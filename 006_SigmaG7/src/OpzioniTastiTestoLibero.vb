' Edits the programmable keys stored in the owner MainForm's Prm_Tasti list. Cmb_Tasti picks the
' key and TBTasti picks its type. Updateme copies the stored values into the controls of the
' selected tab. btn_Salva_Click writes them back into the same Tasto, serializes the whole list to
' Prm_Tasti.xml and asks MainForm to reload the keys. Both Updateme and btn_Salva_Click treat the
' tab index as the Tasto.TipiTasto value, so the tab order must match that enumeration: 0 free
' text, 1 graphic, 2 video, 3 html, 4 audio.
Imports System.Math
Imports TelneRex
Imports commonObj
Imports System.IO
Imports System.Xml.Serialization
Public Class OpzioniTastiTestoLibero
#Region "Function"
    ''' <summary>
    ''' These prefixes are added on save and stripped on load, so the stored Html filename carries
    ''' its access type in its first characters.
    ''' </summary>
    Const C_HTTP = "http://"
    Const C_HTTPS = "https://"
    Const C_FILE = "file://"

    Private _HTMLFilename As String


    ''' <summary>
    ''' Overwrites the selected key in place. Its type comes from the current tab, not from what was
    ''' stored, so switching tabs and saving changes the key's type. Tasto_Text is cleared first, so
    ''' only the free text type keeps any text.
    ''' </summary>
    Private Sub btn_Salva_Click(sender As System.Object, e As System.EventArgs) Handles btn_Salva.Click
        ' The cast assumes the form was shown with a MainForm as Owner; any other owner fails
        ' here.
        Dim wForm As MainForm = Owner
        Dim wdsk As Tasto = wForm.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex)
        wdsk.Tasto_Idx = Cmb_Tasti.SelectedIndex
        wdsk.Tasto_Tipo = TBTasti.SelectedIndex
        wdsk.Tasto_Text = ""
        Select Case wdsk.Tasto_Tipo
            Case Tasto.TipiTasto.TestoLibero
                wdsk.Tasto_Text = txt_Testo.Text
                wdsk.tasto_modo = CInt(txt_Modo.SelectedIndex.ToString)
                ' A template path typed in tp is stored as the filename. tp is then refilled with
                ' the template that Tasto derives from the chosen mode, and that value is what
                ' goes into Tasto_TemplateFile.
                If tp.Text.Trim <> "" Then
                    wdsk.Tasto_Filename = tp.Text
                    tp.Text = ""
                End If
                tp.Text = wdsk.get_TemplateFileName_From_Modo(wdsk.tasto_modo)
                wdsk.Tasto_TemplateFile = tp.Text.Trim

            Case Tasto.TipiTasto.GraphicText
                wdsk.Tasto_Text = ""
                wdsk.Tasto_Filename = Filepath_Immagini.Text
                wdsk.tasto_modo = 0
            Case Tasto.TipiTasto.Video
                wdsk.Tasto_Text = ""
                wdsk.Tasto_Filename = Filepath_Video.Text
                wdsk.tasto_modo = 0

            Case Tasto.TipiTasto.Html
                wdsk.Tasto_Text = ""
                tp.Text = ""

                ' The block runs when an address was typed or when the link type is 0 (local
                ' file). With type 1 or 2 and an empty box, nothing is changed and an empty
                ' filename is saved.
                If t_Url.Text <> "" OrElse cmb_httpLinkType.SelectedIndex = 0 Then
                    '--- In questo caso distinguere per tipo di accesso
                    t_Url.Text = System.Text.RegularExpressions.Regex.Replace(t_Url.Text, System.Text.RegularExpressions.Regex.Escape(C_HTTP), "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    t_Url.Text = System.Text.RegularExpressions.Regex.Replace(t_Url.Text, System.Text.RegularExpressions.Regex.Escape(C_HTTPS), "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    t_Url.Text = System.Text.RegularExpressions.Regex.Replace(t_Url.Text, System.Text.RegularExpressions.Regex.Escape(C_FILE), "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                    ' Types 1 and 2 jump straight to the assignment and skip the local file
                    ' branch. Any other index falls through to it.
                    Select Case cmb_httpLinkType.SelectedIndex
                        Case 1
                            t_Url.Text = C_HTTP + t_Url.Text
                            GoTo exit_From_saveSceltaBottone
                        Case 2
                            t_Url.Text = C_HTTPS + t_Url.Text
                            GoTo exit_From_saveSceltaBottone
                    End Select

                    ' For a local file, the picked path overrides the typed address. If no file
                    ' was picked, the stripped text is saved without a prefix.
                    If FilePath_Html.Text <> "" Then
                        t_Url.Text = C_FILE + FilePath_Html.Text
                    End If
                End If

exit_From_saveSceltaBottone:
                wdsk.Tasto_Filename = t_Url.Text
                wdsk.tasto_modo = 0
            Case Tasto.TipiTasto.Audio
                wdsk.Tasto_Text = ""
                wdsk.Tasto_Filename = Filepath_Audio.Text
                wdsk.tasto_modo = 0

        End Select
        ' The full list is serialized after every save, not only the edited key. MainForm then
        ' rebuilds its keys from the updated list.
        g_Serializer.Serialize("Prm_Tasti.xml", MainForm.Prm_Tasti)
        MainForm.Load_TastiProgrammabili()
        MsgBox("tasto memorizzato !", MsgBoxStyle.Information)
    End Sub

    Private Sub OpzioniTastiTestoLibero_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' If the index actually changes, this selection may already run selectTab through the
        ' change handler. The explicit Updateme(0) covers the case where it does not.
        Cmb_Tasti.SelectedIndex = 0
        Updateme(0)
    End Sub


    Private Sub btn_Annulla_Click(sender As System.Object, e As System.EventArgs) Handles btn_Annulla.Click
        Me.Close()

    End Sub

    Private Sub DialogPanelColor_Click(sender As System.Object, e As System.EventArgs)
        If DlgOpenColor.ShowDialog(Me) = DialogResult.OK Then

            ' Builds an RRGGBB hex string; for example, R=255, G=128, B=0 gives FF8000.
            Dim wcolorSelected = DlgOpenColor.Color.R.ToString("X2") + DlgOpenColor.Color.G.ToString("X2") + DlgOpenColor.Color.B.ToString("X2")

        End If

    End Sub


    Private Sub DialogFontname_Click(sender As System.Object, e As System.EventArgs)

        DlgOpenFont.AllowVerticalFonts = False
        DlgOpenFont.AllowSimulations = False
        DlgOpenFont.AllowVectorFonts = False
        DlgOpenFont.AllowScriptChange = False
        DlgOpenFont.FontMustExist = True
        DlgOpenFont.ShowColor = False
        DlgOpenFont.ShowEffects = False

        If DlgOpenFont.ShowDialog(Me) = DialogResult.OK Then
            Dim wfontName = DlgOpenFont.Font.Name
            ' The size is rounded by CInt, so 10.5 becomes 10 under banker's rounding.
            Dim wFontsize = CInt(DlgOpenFont.Font.Size)

        End If

    End Sub


    Private Sub DialogColor_Click(sender As System.Object, e As System.EventArgs)

        If DlgOpenColor.ShowDialog(Me) = DialogResult.OK Then
            Dim wcolorSelected = DlgOpenColor.Color.R.ToString("X2") + DlgOpenColor.Color.G.ToString("X2") + DlgOpenColor.Color.B.ToString("X2")
        End If
    End Sub
    Private Sub DialogBkColor_Click(sender As System.Object, e As System.EventArgs)

        If DlgOpenColor.ShowDialog(Me) = DialogResult.OK Then
            Dim wcolorSelected = DlgOpenColor.Color.R.ToString("X2") + DlgOpenColor.Color.G.ToString("X2") + DlgOpenColor.Color.B.ToString("X2")

        End If
    End Sub

#End Region

    Private Sub DialogFile_Immagini_Click(sender As System.Object, e As System.EventArgs) Handles DialogFile_Immagini.Click
        ' All file pickers share DlgOpenFile, so each one resets the extension and filter. Each
        ' also starts in the HTML template folder.
        DlgOpenFile.DefaultExt = ".jpg"
        DlgOpenFile.Filter = "Immagini (*.jpg)|*.jpg|Bitmap (*.bmp)|*.bmp|All files (*.*)|*.*"
        DlgOpenFile.InitialDirectory = MainForm.Prm_Template.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = DialogResult.OK Then
            Filepath_Immagini.Text = DlgOpenFile.FileName
        End If
    End Sub

    Private Sub DialogFile_Video_Click(sender As System.Object, e As System.EventArgs) Handles DialogFile_Video.Click
        DlgOpenFile.DefaultExt = ".avi"
        DlgOpenFile.Filter = "VideoFiles (*.avi) 720,576|*.avi"
        DlgOpenFile.InitialDirectory = MainForm.Prm_Template.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = DialogResult.OK Then
            Filepath_Video.Text = DlgOpenFile.FileName
        End If
    End Sub

    Private Sub DialogFile_Html_Click(sender As System.Object, e As System.EventArgs) Handles DialogFile_Html.Click
        DlgOpenFile.DefaultExt = ".htm"
        DlgOpenFile.Filter = "Html files (*.htm)|*.htm"
        DlgOpenFile.InitialDirectory = MainForm.Prm_Template.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = DialogResult.OK Then
            FilePath_Html.Text = DlgOpenFile.FileName
        End If
    End Sub


    ''' <summary>
    ''' Fills the current tab's controls from key i. The type test reads the key chosen in
    ''' Cmb_Tasti, and all callers pass that same index. When the stored type differs from the tab,
    ''' the tab's fields are reset to empty defaults instead.
    ''' </summary>
    Private Sub Updateme(ByVal i As Integer)

        Dim wForm As MainForm = Owner

        Try
            Select Case TBTasti.SelectedIndex
                Case 0
                    If wForm.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo = Tasto.TipiTasto.TestoLibero Then
                        ' Setting txt_Modo fires txt_Modo_SelectedIndexChanged, which clears tp
                        ' for any mode other than 0. That is why tp is only filled for mode 0.
                        txt_Modo.SelectedIndex = Integer.Parse(wForm.Prm_Tasti.tasti(i).tasto_modo)
                        txt_Testo.Text = wForm.Prm_Tasti.tasti(i).Tasto_Text

                        If txt_Modo.SelectedIndex = 0 Then
                            If wForm.Prm_Tasti.tasti(i).Tasto_Filename.Trim <> "" Then
                                tp.Text = wForm.Prm_Tasti.tasti(i).Tasto_Filename.Trim
                            End If
                        Else
                            tp.Text = ""
                        End If

                    Else
                        txt_Testo.Text = ""
                        txt_Modo.SelectedIndex = 0
                    End If
                    txt_Modo.Visible = True
                    Label2.Visible = True
                Case 1
                    If wForm.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo = Tasto.TipiTasto.GraphicText Then
                        Filepath_Immagini.Text = wForm.Prm_Tasti.tasti(i).Tasto_Filename

                        txt_Modo.SelectedIndex = Integer.Parse(wForm.Prm_Tasti.tasti(i).tasto_modo)

                    Else
                        Filepath_Immagini.Text = ""
                        txt_Modo.SelectedIndex = 0
                    End If
                    txt_Modo.Visible = True
                    Label2.Visible = True
                Case 2
                    If wForm.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo = Tasto.TipiTasto.Video Then
                        Filepath_Video.Text = wForm.Prm_Tasti.tasti(i).Tasto_Filename
                    Else
                        Filepath_Video.Text = ""
                    End If
                    txt_Modo.Visible = False
                    Label2.Visible = False
                Case 3
                    If wForm.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo = Tasto.TipiTasto.Html Then
                        If wForm.Prm_Tasti.tasti(i).Tasto_Filename.StartsWith(C_HTTP) Then
                            t_Url.Text = wForm.Prm_Tasti.tasti(i).Tasto_Filename.Replace(C_HTTP, "")
                            cmb_httpLinkType.SelectedIndex = 1
                        ElseIf wForm.Prm_Tasti.tasti(i).Tasto_Filename.StartsWith(C_HTTPS) Then
                            t_Url.Text = wForm.Prm_Tasti.tasti(i).Tasto_Filename.Replace(C_HTTPS, "")
                            cmb_httpLinkType.SelectedIndex = 2
                        Else
                            cmb_httpLinkType.SelectedIndex = 0
                            FilePath_Html.Text = wForm.Prm_Tasti.tasti(i).Tasto_Filename.Replace(C_FILE, "")
                        End If
                    Else
                        FilePath_Html.Text = ""
                    End If
                    txt_Modo.Visible = False
                    Label2.Visible = False
                Case 4
                    If wForm.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo = Tasto.TipiTasto.Audio Then
                        Filepath_Audio.Text = wForm.Prm_Tasti.tasti(i).Tasto_Filename
                    Else
                        Filepath_Audio.Text = ""
                    End If
                    txt_Modo.Visible = False
                    Label2.Visible = False


            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
            Return
        End Try

    End Sub
    Private Sub TBTasti_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TBTasti.SelectedIndexChanged
        Updateme(Cmb_Tasti.SelectedIndex)
    End Sub

    Private Sub Cmb_Tasti_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cmb_Tasti.SelectedIndexChanged
        Dim i = Cmb_Tasti.SelectedIndex
        selectTab()
    End Sub

    ''' <summary>
    ''' Seleziona il TAB indicato
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub selectTab()
        ' Moves to the tab matching the stored type. This can itself call Updateme through
        ' TBTasti's change handler, and the explicit call handles the case where the tab did not
        ' change.
        TBTasti.SelectedIndex = MainForm.Prm_Tasti.tasti(Cmb_Tasti.SelectedIndex).Tasto_Tipo
        Updateme(Cmb_Tasti.SelectedIndex)
    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub txt_Modo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles txt_Modo.SelectedIndexChanged
        Dim visibility As Boolean
        visibility = False
        ' The template path label, box and browse button apply only to mode 0. Other modes hide
        ' them and clear tp, so btn_Salva_Click does not store a stale path.
        If txt_Modo.SelectedIndex = 0 Then
            visibility = True
        Else
            tp.Text = ""
        End If

        lp.Visible = visibility
        tp.Visible = visibility
        bp.Visible = visibility


    End Sub

    Private Sub Dialog_Audio_Click(sender As System.Object, e As System.EventArgs) Handles Dialog_Audio.Click
        DlgOpenFile.DefaultExt = ".mp3"
        DlgOpenFile.Filter = "Audio (*.mp3)|*.mp3|Wav (*.Wav)|*.wav|All files (*.*)|*.*"
        DlgOpenFile.InitialDirectory = MainForm.Prm_Template.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = DialogResult.OK Then
            Filepath_Audio.Text = DlgOpenFile.FileName
        End If

    End Sub

    Private Sub bp_Click(sender As System.Object, e As System.EventArgs) Handles bp.Click
        DlgOpenFile.DefaultExt = ".xml"
        DlgOpenFile.Filter = "Sigma Template (*.xml)|*.xml|All files (*.*)|*.*"
        DlgOpenFile.InitialDirectory = MainForm.Prm_Template.HtmlTemplatePath
        If DlgOpenFile.ShowDialog(Me) = DialogResult.OK Then
            tp.Text = DlgOpenFile.FileName
        End If

    End Sub

    Private Sub cmb_httpLinkType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_httpLinkType.SelectedIndexChanged
        ' Index 0 shows the local file picker, 1 and 2 show the address box, and no selection (-1)
        ' hides all three.
        Select Case cmb_httpLinkType.SelectedIndex
            Case 0
                FilePath_Html.Visible = True
                DialogFile_Html.Visible = True
                t_Url.Visible = False
            Case 1, 2
                FilePath_Html.Visible = False
                DialogFile_Html.Visible = False
                t_Url.Visible = True
            Case Else
                FilePath_Html.Visible = False
                DialogFile_Html.Visible = False
                t_Url.Visible = False
        End Select
    End Sub
End Class

Imports System.Reflection
Imports System.Threading

''' <summary>
''' Starts G7 once, on its own UI thread, as MainForm_Load does after the licence check strok():
''' My.Forms' MainForm without its Load handler (which begins with the check), the database
''' dialog, the connection check and Int_MainForm_load, in a fresh folder for the Prm_*.xml files.
''' Message boxes are closed as they open (texts in Messages); a dialog named in Dialogs gets its
''' action when it opens.
''' </summary>
Public Module G7
    Public Messages As New List(Of String), StartMessages As String, StartRows As Integer
    Public Dialogs As New Dictionary(Of String, Action(Of Form))
    Private ctx As Control, _Main As MainForm
    Private Const Any As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly
    Public Sub Run(ByVal a As Action)
        If ctx Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                ctx = New Control()
                ctx.CreateControl()
                Dim tm As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler tm.Tick, AddressOf OnTick
                tm.Start()
                ready.Set()
                Application.Run()
            End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            ready.WaitOne()
        End If
        Dim err As Exception = Nothing
        ctx.Invoke(Sub()
            Try
                a()
            Catch ex As Exception
                err = ex
            End Try
        End Sub)
        If err IsNot Nothing Then Throw New Exception(err.ToString)
    End Sub
    Private Sub OnTick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            Dim a As Action(Of Form) = Nothing
            If f.Visible AndAlso Dialogs.TryGetValue(f.GetType.Name, a) Then
                Dialogs.Remove(f.GetType.Name)
                Try
            a(f)
                Catch ex As Exception
            Messages.Add(ex.ToString)
                End Try
            End If
            If f.GetType.Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.Close()
            End If
        Next
    End Sub
    Public Function Call_(ByVal o As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim t As Type = o.GetType
        While t.GetMethod(name, Any) Is Nothing
            t = t.BaseType
        End While
        Return t.GetMethod(name, Any).Invoke(o, args)
    End Function
    Public Function Ctl(ByVal f As Form, ByVal name As String) As Object
        Return f.GetType.GetProperty(name, Any).GetValue(f)
    End Function
    ''' <summary>Forgets what the output's layers hold, so Shown sees only what follows.</summary>
    Public Sub Blank()
        For Each l In Main.sigma_Controller.m_Scene_Manager.layers
            If l IsNot Nothing Then l.setDataobj(Nothing)
        Next
    End Sub
    ''' <summary>The data held by the output layer a template id maps to, if it paints.</summary>
    Public Function Shown(ByVal templateId As String) As Dictionary(Of String, SubstDataElement)
        Dim sc = Main.sigma_Controller.m_Scene_Manager
        Dim l = sc.layers(sc.getTarget_Layer_Id_From_Template_Id(templateId))
        Return If(l.isPaintEnabled, l.GetDataobj, Nothing)
    End Function
    ''' <summary>A race's tab, opened from the race list as a double-click opens it.</summary>
    Public Function Tab(ByVal code As String) As TGBase
        For Each tp As TabPage In Main.TabGare.TabPages
            If CType(tp.Controls(0), TGBase).garaID = code Then
                Main.TabGare.SelectedTab = tp
                Return tp.Controls(0)
            End If
        Next
        Dim r = Main.ListaGare.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(1).Value) = code)
        Call_(Main, "ListaGare_CellDoubleClick", Main.ListaGare, New DataGridViewCellEventArgs(1, r.Index))
        Return Main.TabGare.SelectedTab.Controls(0)
    End Function
    Public ReadOnly Property Main As MainForm
        Get
            If _Main IsNot Nothing Then Return _Main
            Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "SigmaG7.Tests")
            If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
            IO.Directory.CreateDirectory(dir)
            Environment.CurrentDirectory = dir
            Run(Sub()
                Dim f As MainForm = Sigma_G7.My.MyProject.Forms.MainForm
                RemoveHandler f.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), f, "MainForm_Load"), EventHandler)
                f.LoadDatabaseInfos()
                Dim d As New opzioniDataBasePath With {.isReloadNotRequiredonSave = True}
                d.Show()
                d.btn_Salva.PerformClick()
                f.LoadDatabaseInfos()
                Dim id As Integer = f.Prm_Database.Sigma_Last_Manifestazione_Id, fed As Integer = f.Prm_Database.Sigma_Last_Federazione_Id
                If Not Call_(f, "checkForDbConnection", id, fed) Then Throw New Exception("no database: " & String.Join(" | ", Messages))
                Call_(f, "Int_MainForm_load", id, fed)
                StartMessages = String.Join(" | ", Messages)
                StartRows = f.ListaGare.Rows.Count
                _Main = f
            End Sub)
            Return _Main
        End Get
    End Property
End Module

Imports System.Reflection
Imports L = commonObj.common.Layer_Controllers
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program behind its licence check: My.Forms' MainForm, then what MainForm_Load runs
''' after strok() (the database probe and Int_MainForm_load), against the sample meet; a first
''' start, without Prm_Record.xml. Then helpers that act as the user does.
''' </summary>
Public Module G5
    Private _main As MainForm
    Public ReadOnly Root As String = FindRoot(AppDomain.CurrentDomain.BaseDirectory)
    Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Function FindRoot(d As String) As String
        Do Until IO.File.Exists(IO.Path.Combine(d, "Sigma.sln"))
            d = IO.Path.GetDirectoryName(d.TrimEnd("/"c))
        Loop
        Return d
    End Function

    Public Function Main() As MainForm
        If _main Is Nothing Then
            For Each prm In {MainForm.PRM_RECORD_FILENAME, MainForm.PRM_TASTI_FILENAME}
                IO.File.Delete(AppDomain.CurrentDomain.BaseDirectory & prm)
            Next
            Sigma_G5.My.Settings.Reset() ' defaults, as in a clean checkout; only the templates path absolute
            Sigma_G5.My.Settings.HtmlTemplatePath = IO.Path.Combine(Root, "templates")
            _main = Sigma_G5.My.MyProject.Forms.MainForm
            ' Int_MainForm_load shows the form, which would raise Load (and the check) again.
            Dim key = GetType(Form).GetField("LoadEvent", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
            Dim ev = CType(GetType(ComponentModel.Component).GetProperty("Events", Any).GetValue(_main), ComponentModel.EventHandlerList)
            ev.RemoveHandler(key, ev(key))
            Assert.True(Run(_main, "checkForDbConnection"))
            Run(_main, "Int_MainForm_load")
        End If
        Return _main
    End Function

    ''' <summary>Calls a (private) method or handler of o.</summary>
    Public Function Run(o As Object, name As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethods(Any).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length).Invoke(o, args)
    End Function

    Public Sub Press(c As CheckBox)
        c.Checked = False
        c.Checked = True
    End Sub

    ''' <summary>The visible texts of a layer of the output scene (items and grid rows).</summary>
    Public Function Shown(layer As L) As String
        Dim x = Main().sigma_Controller.m_Scene_Manager.layers(layer)
        Return Texts(x)
    End Function
    Public Function Shown() As String
        Return String.Join("|", [Enum].GetValues(GetType(L)).Cast(Of L).Select(Function(x) Shown(x)))
    End Function
    Private Function Texts(x As Object) As String
        If x Is Nothing OrElse (TypeOf x Is zenriTor.Grf_Obj AndAlso Not x.IsVisible) Then Return ""
        Dim s = If(TypeOf x Is zenriTor.Grf_Text, x.text & "|", "")
        If TypeOf x Is zenriTor.Grf_Item Then
            For Each i In x.m_Grf_Items : s &= Texts(i.item) : Next
        End If
        Dim rows = x.GetType().GetField("m_RowItems", Any)
        If rows IsNot Nothing AndAlso rows.GetValue(x) IsNot Nothing Then
            For Each r In rows.GetValue(x) : s &= Texts(r) : Next
        End If
        Return s
    End Function

    ''' <summary>Double-clicks the race in the list (or picks its open tab) and returns its tab.</summary>
    Public Function Open(name As String) As TGBase
        Dim f = Main()
        For Each tp As TabPage In f.TabGare.TabPages
            If tp.Text = name Then f.TabGare.SelectedTab = tp : Return tp.Controls(0)
        Next
        Dim row = f.ListaGare.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(2).Value = name)
        Run(f.ListaGare, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, row.Index))
        Return f.TabGare.SelectedTab.Controls(0)
    End Function

    ''' <summary>Runs a, closing each message box it shows.</summary>
    Public Sub ClosingMessages(a As Action)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList
                                       m.Close()
                                   Next
                               End Sub
            t.Start()
            a()
        End Using
    End Sub

    Public Sub CloseTabs()
        For i = Main().TabGare.TabPages.Count - 1 To 0 Step -1
            Run(Main().TabGare, "CloseTab", i)
        Next
    End Sub
End Module

Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

' xunit runs the tests one at a time: G4 keeps one main window (My.Forms' default instance).
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' G4's main window started behind the licence check, against the sample meet (db/start-db.sh) and
''' a copy of 005_SigmaG4/templates. Everything runs on one thread: My.Forms' default instances
''' belong to the thread that makes them.
''' </summary>
Public Module G4
    Private ReadOnly Jobs As New BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()
    Public ReadOnly Tpl As String = Path.Combine(Path.GetTempPath(), "g4tests", "Html_Template_800x600")
    Private Started As Boolean
    ''' <summary>Layer and page of the last page sent to the output window.</summary>
    Public Sent As String
    Public Shown As Integer

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each job In Jobs.GetConsumingEnumerable()
                                    job()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Public Function Run(Of T)(f As Func(Of T)) As T
        Dim r As T, err As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Jobs.Add(Sub()
                     Try
                         r = f()
                     Catch ex As Exception
                         err = ex
                     End Try
                     done.Set()
                 End Sub)
        If Not done.Wait(120000) Then Throw New TimeoutException("no answer (a message box?)")
        If err IsNot Nothing Then Throw New Exception(err.ToString())
        Return r
    End Function

    Public Sub Run(a As Action)
        Run(Function()
                a()
                Return 0
            End Function)
    End Sub

    ''' <summary>Calls a private member of o (the handlers and steps the form runs itself).</summary>
    Public Function Invoke(o As Object, name As String, ParamArray args() As Object) As Object
        Dim t = o.GetType()
        Do While t.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly) Is Nothing
            t = t.BaseType
        Loop
        Return t.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly).Invoke(o, args)
    End Function

    ''' <summary>
    ''' My.Forms' MainForm, loaded as MainForm_Load goes on after strok(): the database probe and
    ''' Int_MainForm_load, on a first start (no Prm_Record.xml).
    ''' </summary>
    Public Function Main() As MainForm
        Return Run(Function()
                       Dim f = Sigma_G4.My.MyProject.Forms.MainForm
                       If Not Started Then
                           Started = True
                           Dim src = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "005_SigmaG4", "templates"))
                           CopyDir(src, Path.GetDirectoryName(Tpl))
                           File.Delete(AppDomain.CurrentDomain.BaseDirectory & "Prm_Record.xml")
                           Dim s = Sigma_G4.My.MySettings.Default
                           s.Reset() ' the defaults, whatever an earlier run saved
                           s.HtmlTemplatePath = Tpl
                           s.PhotoFinishPath = Path.Combine(Path.GetDirectoryName(Tpl), "photofinish")
                           ' The licence check runs in MainForm_Load, which Int_MainForm_load's Show would raise.
                           Dim load = GetType(MainForm).GetMethod("MainForm_Load", BindingFlags.Instance Or BindingFlags.NonPublic)
                           GetType(Form).GetEvent("Load").RemoveEventHandler(f, [Delegate].CreateDelegate(GetType(EventHandler), f, load))
                           Assert.True(CBool(Invoke(f, "checkForDbConnection")))
                           Invoke(f, "Int_MainForm_load")
                           ' Mono's WebBrowser keeps no Url: the layer each page goes to is noted on its way
                           ' to MainForm.HtmlDisplayManager.
                           Dim show = CType([Delegate].CreateDelegate(GetType(Interfaces.DisplayHtml), f, GetType(MainForm).GetMethod("HtmlDisplayManager", BindingFlags.Instance Or BindingFlags.NonPublic)), Interfaces.DisplayHtml)
                           f.DisplayHtmlDataMan = New DisplayHtmlDataManager(f._Manifestazione, Sub(l, u, fx, b)
                                                                                                     Sent = l.ToString() & " " & u
                                                                                                     Shown += 1
                                                                                                     show(l, u, fx, b)
                                                                                                 End Sub)
                       End If
                       Return f
                   End Function)
    End Function

    Private Sub CopyDir(src As String, dst As String)
        Directory.CreateDirectory(dst)
        For Each f In Directory.GetFiles(src)
            File.Copy(f, Path.Combine(dst, Path.GetFileName(f)), True)
        Next
        For Each d In Directory.GetDirectories(src)
            CopyDir(d, Path.Combine(dst, Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>The page the last job wrote (Tmp_Out.htm).</summary>
    Public Function Page() As String
        Return File.ReadAllText(Path.Combine(Tpl, "Tmp_Out.htm"))
    End Function
End Module

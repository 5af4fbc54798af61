Imports System.Reflection
Imports System.Threading
Imports DigiCamPartner2.My

''' <summary>
''' Runs DCP2's windows on one UI thread, in a private home folder (registry, Documents, Desktop),
''' and answers its dialogs as a user would: message boxes take the queued answers (No or OK when
''' none is queued), the folder dialog takes the preset folder, and a form with a registered
''' action gets it once it is shown.
''' </summary>
Friend Module Ui
    Public ReadOnly Home As String = Path.Combine(Path.GetTempPath(), "dcp2-test-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly ProxyPort As Integer = FreePort()
    ''' <summary>Texts of the message boxes shown, oldest first.</summary>
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>The file a file dialog picks (OK alone when none is set).</summary>
    Public FileToOpen As String
    Private ReadOnly formActions As New Dictionary(Of Type, Action(Of Form))
    ''' <summary>Windows answered and still open (a dialog window may be shown again later).</summary>
    Private ReadOnly answered As New HashSet(Of Form)
    Private uiThread As Thread
    ''' <summary>Actions for the UI thread; its timer takes them one at a time.</summary>
    Private ReadOnly pending As New Concurrent.ConcurrentQueue(Of Action)

    ''' <summary>The UI thread's default instances (My.Forms is kept per thread).</summary>
    Public ReadOnly Property Forms As MyProject.MyForms
        Get
            Return Run(Function() MyProject.Forms)
        End Get
    End Property

    Public ReadOnly Property Main As frm_Main
        Get
            Return Run(Function() MyProject.Forms.frm_Main)
        End Get
    End Property

    Private Function FreePort() As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
    End Function

    ''' <summary>Starts a stand-in program of stubs/ (built beside the tests) and waits for its first line.</summary>
    Public Function StartStandIn(name As String, ParamArray args As String()) As Process
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name & ".exe")
        Dim standIn = Process.Start(New ProcessStartInfo("mono", String.Join(" ", {exe}.Concat(args).Select(Function(a) """" & a & """"))) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        standIn.StandardOutput.ReadLine()
        Return standIn
    End Function

    Private Sub EnsureThread()
        If uiThread IsNot Nothing Then Exit Sub
        Directory.CreateDirectory(Home)
        Environment.SetEnvironmentVariable("HOME", Home)
        ' The update site stand-in is reached as the program's proxy.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & ProxyPort & "/")
        Dim ready As New ManualResetEvent(False)
        uiThread = New Thread(Sub()
                                  ' A timer does not tick while its own handler runs, so dialogs opened
                                  ' by an action are answered by a second one.
                                  Dim actionTimer As New Windows.Forms.Timer With {.Interval = 50}
                                  AddHandler actionTimer.Tick, AddressOf RunPending
                                  actionTimer.Start()
                                  Dim dialogTimer As New Windows.Forms.Timer With {.Interval = 100}
                                  AddHandler dialogTimer.Tick, AddressOf AnswerDialogs
                                  dialogTimer.Start()
                                  ready.Set()
                                  System.Windows.Forms.Application.Run()
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>
    ''' Runs the action on the UI thread and waits for it, dialogs answered on the way. (Mono's
    ''' Control.Invoke stalls once the invoked code calls Application.DoEvents.)
    ''' </summary>
    Public Sub Run(action As Action)
        EnsureThread()
        If Thread.CurrentThread Is uiThread Then
            action()
            Exit Sub
        End If
        Dim done As New ManualResetEventSlim(False)
        Dim failure As Exception = Nothing
        pending.Enqueue(Sub()
                            Try
                                action()
                            Catch ex As Exception
                                failure = ex
                            Finally
                                done.Set()
                            End Try
                        End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the UI thread did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Public Function Run(Of T)(f As Func(Of T)) As T
        Dim result As T
        Run(Sub() result = f())
        Return result
    End Function

    Private Sub RunPending(sender As Object, e As EventArgs)
        Dim action As Action = Nothing
        If pending.TryDequeue(action) Then action()
    End Sub

    ''' <summary>A user's click on a button of a shown window.</summary>
    Public Sub Click(button As Button)
        Run(Sub() button.PerformClick())
    End Sub

    Public Sub WhenShown(Of TForm As Form)(action As Action(Of TForm))
        formActions(GetType(TForm)) = Sub(f) action(CType(f, TForm))
    End Sub

    ''' <summary>
    ''' Starts DCP2 as it starts itself: new default instances, then the main window is shown;
    ''' by default on a fresh registry (a first start).
    ''' </summary>
    Public Sub Start(Optional freshRegistry As Boolean = True)
        Run(Sub()
                For Each f In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
                    f.Close()
                Next
                For Each p In GetType(MyProject.MyForms).GetProperties()
                    p.SetValue(MyProject.Forms, Nothing)
                Next
                If freshRegistry Then Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\Microsoft\JaltazoDcp2", False)
                Messages.Clear()
                Answers.Clear()
                FileToOpen = Nothing
                formActions.Clear()
                MyProject.Forms.frm_Main.Show()
            End Sub)
    End Sub

    ''' <summary>Chooses the folder with the main window's folder button.</summary>
    Public Sub OpenFolder(folder As String)
        Run(Sub() MyProject.Forms.frm_Main.str_Selected_Folder = folder)
        Click(Main.btn_Select_Folder)
    End Sub

    Public Sub SelectRow(row As Integer)
        Run(Sub() MyProject.Forms.frm_Main.dgv_Thumbnail.CurrentCell = MyProject.Forms.frm_Main.dgv_Thumbnail(1, row))
    End Sub

    Public Function Cell(grid As DataGridView, col As Integer, row As Integer) As Object
        Return Run(Function() grid(col, row).Value)
    End Function

    ''' <summary>The file names of the thumbnails, top to bottom.</summary>
    Public Function Paths() As List(Of String)
        Return Run(Function() MyProject.Forms.frm_Main.dgv_Thumbnail.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Path.GetFileName(CStr(r.Cells(2).Value))).ToList())
    End Function

    Public Sub SelectTab(page As TabPage)
        Run(Sub() MyProject.Forms.frm_Main.tab_Main.SelectedTab = page)
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        Dim open = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
        answered.RemoveWhere(Function(f) Not open.Contains(f) OrElse Not f.Visible)
        For Each f In open
            If Not f.Visible OrElse Not answered.Add(f) Then Continue For
            Dim name As String = f.GetType().FullName
            If name = "System.Windows.Forms.MessageBox+MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                Dim buttons = CType(f.GetType().GetField("buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), Button()).Where(Function(b) b IsNot Nothing).ToList()
                Dim answer As DialogResult = If(Answers.Count > 0, Answers.Dequeue(), If(buttons.Any(Function(b) b.DialogResult = DialogResult.No), DialogResult.No, DialogResult.OK))
                f.DialogResult = answer
            ElseIf name = "System.Windows.Forms.CommonDialog+DialogForm" Then
                Dim fileDialog = TryCast(f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), FileDialog)
                If fileDialog Is Nothing OrElse FileToOpen Is Nothing Then
                    f.DialogResult = DialogResult.OK
                Else
                    ' The file's name is typed into the dialog's name box and opened.
                    CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(fileDialog), ComboBox).Text = FileToOpen
                    CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(fileDialog), Button).PerformClick()
                End If
            ElseIf formActions.ContainsKey(f.GetType()) Then
                Dim action = formActions(f.GetType())
                f.BeginInvoke(Sub() action(f))
            End If
        Next
    End Sub
End Module

Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test as the program runs: on one UI thread (Mono posts every awaited continuation to the
''' first thread that made a control), with an empty temporary data folder as the current directory
''' and a new main window.
''' </summary>
Public Module Ui
    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)

    Private ReadOnly uiThread As Thread = StartUiThread()

    Private Function StartUiThread() As Thread
        Dim t As New Thread(
            Sub()
                For Each item In work.GetConsumingEnumerable()
                    item()
                Next
            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Public Sub Run(body As Action(Of String))
        Dim dir As String = Path.Combine(Path.GetTempPath(), "canalyze-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim err As ExceptionDispatchInfo = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(
            Sub()
                Dim old As String = Environment.CurrentDirectory
                Environment.CurrentDirectory = dir
                Try
                    body(dir & Path.DirectorySeparatorChar)
                Catch ex As Exception
                    err = ExceptionDispatchInfo.Capture(ex)
                Finally
                    EndWindows()
                    Environment.CurrentDirectory = old
                    done.Set()
                End Try
            End Sub)
        done.Wait()
        If err IsNot Nothing Then err.Throw()
    End Sub

    ''' <summary>
    ''' The main window as the program starts it with these arguments: the default instance, shown,
    ''' so that its Load runs.
    ''' </summary>
    Public Function StartMain(ParamArray args() As String) As CAnalyze.Form1
        Dim app = CAnalyze.My.MyProject.Application
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(app, New ObjectModel.ReadOnlyCollection(Of String)(args))
        Dim f As CAnalyze.Form1 = CAnalyze.My.MyProject.Forms.Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Runs act while a timer answers each modal dialog that comes on top, in order: a step may fill
    ''' the dialog and returns the result to close it with, or None when it clicked a button itself;
    ''' past the steps a dialog is closed with OK. Returns the texts of the dialogs answered.
    ''' </summary>
    Public Function Dialogs(act As Action, ParamArray steps() As Func(Of Form, DialogResult)) As List(Of String)
        Dim shown As New List(Of String)
        Dim nextStep As Integer = 0
        Dim last As Form = Nothing
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 30}
        AddHandler tm.Tick,
            Sub()
                Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                If top Is Nothing OrElse top Is last Then Return
                last = top
                AddHandler top.VisibleChanged, Sub() last = Nothing
                shown.Add(TextOf(top))
                Dim result As DialogResult = DialogResult.OK
                If nextStep < steps.Length Then
                    result = steps(nextStep)(top)
                    nextStep += 1
                End If
                If result <> DialogResult.None Then top.DialogResult = result
            End Sub
        tm.Start()
        Try
            act()
        Finally
            tm.Dispose()
        End Try
        Return shown
    End Function

    ''' <summary>
    ''' A dialog step that clicks the button once the timer has returned.
    ''' </summary>
    Public Function Click(b As Button) As DialogResult
        b.BeginInvoke(New Action(AddressOf b.PerformClick))
        Return DialogResult.None
    End Function

    Private Function TextOf(f As Form) As String
        If TypeOf f Is CAnalyze.TMsgBox Then Return CType(f, CAnalyze.TMsgBox).Msg.Text
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If field IsNot Nothing Then Return CStr(field.GetValue(f))
        Return f.Text
    End Function

    ''' <summary>
    ''' Pumps the message loop until cond holds (awaited downloads finish on this thread).
    ''' </summary>
    Public Sub WaitFor(cond As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until cond()
            If Date.Now > until Then Throw New TimeoutException()
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Pumps the message loop for this long, as the program runs between two reads.
    ''' </summary>
    Public Sub Pump(milliseconds As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        WaitFor(Function() Date.Now > until)
    End Sub

    ''' <summary>
    ''' Clicks a button, check box or menu item as the user does (its OnClick), on any tab.
    ''' </summary>
    Public Sub Press(target As Object)
        Invoke(target, "OnClick", EventArgs.Empty)
    End Sub

    Public Sub DoubleClick(target As Control)
        Invoke(target, "OnDoubleClick", EventArgs.Empty)
    End Sub

    Public Sub Key(target As Control, k As Keys)
        Invoke(target, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>
    ''' Raises a control's event as the user's action does, through its protected handler (OnClick, ...).
    ''' </summary>
    Public Sub Invoke(target As Object, handler As String, e As EventArgs)
        target.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    ''' <summary>
    ''' The open window of this kind, or Nothing.
    ''' </summary>
    Public Function Win(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ''' <summary>
    ''' Runs body while the stand-in server serves the folder, set as the proxy in http_proxy (which
    ''' HttpClient reads at each request); body gets the server's own address. The proxy setting
    ''' stays, pointing at the stopped server.
    ''' </summary>
    Public Sub Serve(folder As String, body As Action(Of String))
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & port)
        Dim server = Global.UpdateServer.UpdateServer.Start(port, folder)
        Try
            body("http://127.0.0.1:" & port & "/")
        Finally
            server.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Puts the chat lines in Form1.Readbuf, as the watcher does, and gives the time of that read.
    ''' </summary>
    Public Function Chat(ParamArray lines() As String) As Date
        CAnalyze.My.MyProject.Forms.Form1.Readbuf.Text = String.Join(vbCrLf, lines) & vbCrLf
        Return Later()
    End Function

    Private clock As Integer

    ''' <summary>
    ''' A time later than any before, as the watcher hands each helper the time of a new read.
    ''' </summary>
    Public Function Later() As Date
        clock += 1
        Return Date.Now.AddMinutes(clock)
    End Function

    ''' <summary>
    ''' Ends the program's windows and starts the main window again in the same data folder.
    ''' </summary>
    Public Function Restart() As CAnalyze.Form1
        EndWindows()
        Return StartMain()
    End Function

    Private Sub EndWindows()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        CAnalyze.My.MyProject.Forms.Form1 = Nothing
    End Sub

    Public Function ReadSjis(file As String) As String
        Return IO.File.ReadAllText(file, Text.Encoding.GetEncoding(932))
    End Function

    Public Sub WriteSjis(file As String, txt As String)
        IO.File.WriteAllText(file, txt, Text.Encoding.GetEncoding(932))
    End Sub
End Module

Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The program, started through its own entry point (Sub Main and My.Application) on a UI thread of
' its own, in a run folder of its own. The test's thread looks and clicks through that thread's
' message loop and answers the dialogs the program opens (under Mono they are Forms in
' Application.OpenForms). Every wait has a deadline, so no test hangs.
Friend NotInheritable Class App
    Implements IDisposable

    Private Const Patience As Integer = 60000
    ' One UI thread runs the program for every test: under Mono, WinForms hands work back (a
    ' BackgroundWorker's completion among it) to the first thread that ran a message loop.
    Private Shared ReadOnly Starts As New Concurrent.BlockingCollection(Of Action)()
    Private Shared ReadOnly UiThread As Thread = RunUiThread()
    Private ReadOnly ended As New ManualResetEvent(False)
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "OggDecoderTest_" & Guid.NewGuid().ToString())
    Public ReadOnly Main As Form

    ' withLayout: the run folder holds the stand-ins that stubs/layout.sh lays out.
    Public Sub New(Optional withLayout As Boolean = True)
        Directory.CreateDirectory(Folder)
        If withLayout Then Execute("bash", Path.Combine(Repository, "stubs", "layout.sh"), Folder)
        Directory.SetCurrentDirectory(Folder)
        ' Mono's file dialog opens in the desktop folder once the folder it last used is gone.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Folder)
        Starts.Add(Sub()
                       Try
                           GetType(OGG_Decoder.Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
                       Finally
                           ended.Set()
                       End Try
                   End Sub)
        Main = WaitFor(Function() Application.OpenForms.OfType(Of OGG_Decoder.Form1)().FirstOrDefault(Function(f) f.Visible))
    End Sub

    Private Shared Function RunUiThread() As Thread
        Dim ui As New Thread(Sub()
                                 For Each start As Action In Starts.GetConsumingEnumerable()
                                     Try
                                         start()
                                     Catch ex As Exception
                                     End Try
                                 Next
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Return ui
    End Function

    Public Shared ReadOnly Property Repository As String
        Get
            Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
            While Not File.Exists(Path.Combine(dir, "stubs", "layout.sh"))
                dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
            End While
            Return dir
        End Get
    End Property

    Public Shared Sub Execute(program As String, ParamArray args As String())
        Dim info As New ProcessStartInfo(program, String.Join(" ", args.Select(Function(a) """" & a & """")))
        info.UseShellExecute = False
        Using proc As Process = Process.Start(info)
            Assert.True(proc.WaitForExit(Patience), program & " did not end")
            Assert.Equal(0, proc.ExitCode)
        End Using
    End Sub

    ' Runs f on the UI thread and hands back its result.
    Public Function [On](Of T)(f As Func(Of T)) As T
        Return CType(Main.EndInvoke(InTime(Main.BeginInvoke(f))), T)
    End Function

    Public Sub Run(act As Action)
        Main.EndInvoke(InTime(Main.BeginInvoke(act)))
    End Sub

    Private Shared Function InTime(pending As IAsyncResult) As IAsyncResult
        Assert.True(pending.AsyncWaitHandle.WaitOne(Patience), "the program's UI thread did not answer")
        Return pending
    End Function

    Public Function Text(control As String) As String
        Return [On](Function() Main.Controls(control).Text)
    End Function

    ' Waits until f, run on the UI thread, gives something.
    Public Function WaitFor(Of T As Class)(f As Func(Of T)) As T
        Dim deadline As Date = Date.Now.AddMilliseconds(Patience)
        Do
            Dim found As T = If(Main Is Nothing, f(), [On](f))
            If found IsNot Nothing Then Return found
            Assert.True(Date.Now < deadline, "timed out")
            Thread.Sleep(100)
        Loop
    End Function

    ' Posts an act to the UI thread without waiting for it, as a click that opens a dialog blocks.
    Public Sub Post(act As Action)
        Main.BeginInvoke(act)
    End Sub

    Public Sub Click(button As String)
        Post(Sub() CType(Main.Controls(button), Button).PerformClick())
    End Sub

    ' Clicks a link, raising its LinkClicked as a mouse click does.
    Public Sub ClickLink(link As String)
        Post(Sub()
                 Dim label As LinkLabel = CType(Main.Controls(link), LinkLabel)
                 Dim raise As MethodInfo = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
                 raise.Invoke(label, {New LinkLabelLinkClickedEventArgs(label.Links(0))})
             End Sub)
    End Sub

    ' The dialog titled caption, once it is open.
    Public Function Dialog(caption As String) As Form
        Return WaitFor(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(d) d.Text = caption AndAlso d.Visible))
    End Function

    ' Waits until no dialog's loop runs: a dialog disables the main window until its loop ends.
    Public Sub Idle()
        WaitFor(Function() If(Main.Enabled, Main, Nothing))
    End Sub

    Public Sub Press(dialog As Form, button As String)
        Post(Sub() dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick())
    End Sub

    ' Closes the message box titled caption and hands back its message.
    Public Function Answer(caption As String) As String
        Dim box As Form = Dialog(caption)
        Dim message As String = [On](Function() CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
        Press(box, "OK")
        Idle()
        Return message
    End Function

    ' Select .Ogg File, answering the file dialog with file; hands back the track box once counted.
    Public Function SelectOgg(file As String) As String
        Click("btnBrowseOgg")
        Dim open As Form = Dialog("Open")
        Run(Sub() open.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = file)
        Press(open, "Open")
        Return WaitFor(Function() If(Main.Controls("lblTrackCount").Text.StartsWith("Number"), Main.Controls("lblTrackCount").Text, Nothing))
    End Function

    ' Select Output Directory, answering the folder dialog with a new folder; hands that back.
    Public Function SelectOutput() As String
        Dim output As String = Directory.CreateDirectory(Path.Combine(Folder, "out")).FullName
        Click("btnBrowseOut")
        Dim browse As Form = Dialog("Browse For Folder")
        Run(Sub() CType(browse.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(browse), FolderBrowserDialog).SelectedPath = output)
        Press(browse, "OK")
        WaitFor(Function() If(Main.Controls("txtOutputFolder").Text = output, output, Nothing))
        Return output
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dialogs first: under Mono, the main window is to close in the program's own loop, not in a
        ' dialog's, or that loop never ends.
        Post(Sub()
                 For Each open As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot Main).ToArray()
                     open.Close()
                 Next
             End Sub)
        Idle()
        Post(Sub() Main.Close())
        ended.WaitOne(Patience)
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Execute("rm", "-rf", Folder)
    End Sub
End Class

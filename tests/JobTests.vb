' One test a job, through Form1 as the program starts it, and the error paths the jobs rest on.
Public Class JobTests
    Private Shared ReadOnly One As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "one.ogg")
    Private Shared ReadOnly Three As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "three.ogg")

    <Fact>
    Public Sub StartOpensForm1WithItsIcon()
        Using app As New App(withLayout:=False)
            Assert.Equal("Ready", app.Text("lblStatus"))
            Assert.Equal("None", app.Text("lblTrackCount"))
            ' Both icons are saved to bytes the same way, so equal arrays mean Form1 shows the
            ' favicon resource's icon data.
            Dim shown As New MemoryStream(), favicon As New MemoryStream()
            app.Run(Sub() app.Main.Icon.Save(shown))
            Dim resources As New Resources.ResourceManager("OGG_Decoder.Resources", GetType(OGG_Decoder.Form1).Assembly)
            CType(resources.GetObject("favicon"), Drawing.Icon).Save(favicon)
            Assert.Equal(favicon.ToArray(), shown.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AboutLinkShowsVersionAuthorAndCopyright()
        Using app As New App(withLayout:=False)
            app.ClickLink("LinkLabel2")
            Dim about As String = app.Answer("About")
            Assert.Contains("OGG Decoder 5.2.0", about)
            Assert.Contains("Author : Sample Author", about)
            Assert.Contains("Copyright © 2011 - 2025 Sample Studio", about)
        End Using
    End Sub

    <Fact>
    Public Sub FeedbackLinkHandsTheAddressToTheDesktop()
        Using app As New App()
            Dim recorder As String = Path.Combine(app.Folder, "browser")
            Dim record As String = recorder & ".txt"
            ' A shell script that writes its first argument to the record file; BROWSER names it,
            ' so the address the link hands on ends up in that file.
            File.WriteAllText(recorder, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & record & """" & vbLf)
            App.Execute("chmod", "+x", recorder)
            Environment.SetEnvironmentVariable("BROWSER", recorder)
            Try
                app.ClickLink("LinkLabel1")
                app.WaitFor(Function() If(File.Exists(record), record, Nothing))
            Finally
                ' The environment is process-wide, so it is cleared even on failure to keep later
                ' tests from inheriting the recorder.
                Environment.SetEnvironmentVariable("BROWSER", Nothing)
            End Try
            Assert.Equal("mailto:feedback@sample-studio.example", File.ReadAllText(record).Trim())
        End Using
    End Sub

    <Fact>
    Public Sub DecodesOneTrackIntoNameWav()
        Using app As New App()
            ' A snapshot of the OggTrackTemp_ folders taken before counting; the equality check
            ' after counting shows that counting left no temp folder behind.
            Dim temps As String() = Directory.GetDirectories(Path.GetTempPath(), "OggTrackTemp_*")
            Assert.Equal("Number of Tracks: 1", app.SelectOgg(One))
            Assert.Equal(temps, Directory.GetDirectories(Path.GetTempPath(), "OggTrackTemp_*"))
            Dim output As String = app.SelectOutput()
            Assert.Equal({"one.wav"}, Decode(app, output))
            ' The track's own format: mono, 22050 Hz and 4410 frames, which is 0.2 seconds.
            AssertWav(Path.Combine(output, "one.wav"), 1, 22050, 4410)
        End Using
    End Sub

    <Fact>
    Public Sub DecodesEachTrackOfAChainedFileInOrder()
        Using app As New App()
            Assert.Equal("Number of Tracks: 3", app.SelectOgg(Three))
            Dim output As String = app.SelectOutput()
            ' The names are sorted, and each numbered WAV is checked against a different track
            ' format, so tracks written out of file order would fail.
            Assert.Equal({"three_001.wav", "three_002.wav", "three_003.wav"}, Decode(app, output))
            AssertWav(Path.Combine(output, "three_001.wav"), 2, 44100, 13230)
            AssertWav(Path.Combine(output, "three_002.wav"), 1, 22050, 4410)
            AssertWav(Path.Combine(output, "three_003.wav"), 2, 44100, 4410)
        End Using
    End Sub

    <Fact>
    Public Sub StartDecodeWithoutOutputFolderWarnsAndDecodesNothing()
        Using app As New App()
            app.SelectOgg(One)
            app.Click("btnStart")
            Assert.StartsWith("Please select both", app.Answer("Warning"))
            Assert.Equal("Ready", app.Text("lblStatus"))
            ' Only oggdec.exe remains, so the refused start wrote nothing into the Windows folder.
            Assert.Equal({"oggdec.exe"}, WindowsFolder(app))
        End Using
    End Sub

    <Fact>
    Public Sub StartDecodeThatFailsShowsTheErrorNotSuccess()
        Using app As New App()
            Dim gone As String = Path.Combine(app.Folder, "gone.ogg")
            File.Copy(One, gone)
            app.SelectOgg(gone)
            app.SelectOutput()
            ' The file is deleted after it was counted, so only the decode at Start can fail on
            ' it.
            File.Delete(gone)
            app.Click("btnStart")
            Assert.StartsWith("Failed to decode", app.Answer("Error"))
            Assert.Equal("Decoding failed.", app.Text("lblStatus"))
            Assert.True(app.On(Function() app.Main.Controls("btnStart").Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub SelectOggWithoutDecoderShowsError()
        Using app As New App(withLayout:=False)
            ' With no oggdec.exe laid out, counting fails and Start stays disabled.
            Assert.Equal("Number of Tracks: - (Error)", app.SelectOgg(One))
            Assert.StartsWith("Failed to calculate tracks", app.Answer("Error"))
            Assert.False(app.On(Function() app.Main.Controls("btnStart").Enabled))
        End Using
    End Sub

    ' Start Decode, through to its success box; hands back the output folder's file names.
    Private Shared Function Decode(app As App, output As String) As String()
        app.Click("btnStart")
        Assert.Contains("successfully moved", app.Answer("Success"))
        Assert.Equal("Decoding completed successfully.", app.Text("lblStatus"))
        Assert.Equal(100, app.On(Function() CType(app.Main.Controls("ProgressBar1"), ProgressBar).Value))
        Assert.Equal({"oggdec.exe"}, WindowsFolder(app))
        Return Directory.GetFiles(output).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
    End Function

    Private Shared Function WindowsFolder(app As App) As String()
        ' On Linux the backslashes are ordinary name characters, so this is one folder inside the
        ' run folder whose name is literally C:\Windows.
        Return Directory.GetFiles(Path.Combine(app.Folder, "C:\Windows")).Select(Function(f) Path.GetFileName(f)).ToArray()
    End Function

    ' The WAV's channels, rate and length in frames: its own track's.
    Private Shared Sub AssertWav(wav As String, channels As Integer, rate As Integer, frames As Integer)
        Dim header As Byte() = File.ReadAllBytes(wav)
        Assert.Equal(channels, BitConverter.ToInt16(header, 22))
        Assert.Equal(rate, BitConverter.ToInt32(header, 24))
        ' The offsets assume a canonical header, with fmt fields at 22, 24 and 32 and the data
        ' size at 40. Frames are the data size divided by the block align, e.g. 8820 bytes / 2
        ' gives 4410 frames.
        Assert.Equal(frames, BitConverter.ToInt32(header, 40) \ BitConverter.ToInt16(header, 32))
    End Sub
End Class

' Lets the user pick an Ogg Vorbis file, counts the WAV tracks the external oggdec decoder
' produces from it, then decodes it again on a background thread and moves the resulting WAV files
' into a chosen output folder. The browse handler does a trial decode in a throwaway temp folder
' only to count tracks, and it enables the output and start controls once that count succeeds. The
' start handler checks both paths and launches the BackgroundWorker. Its DoWork, ProgressChanged
' and RunWorkerCompleted handlers carry out the decode, update the progress bar and report the
' final status.
Imports System.IO
Imports System.Threading
Imports System.ComponentModel

Public Class Form1
    ''' <summary>
    ''' Holds the unique temp folder of the latest track count; it is set each time a file is chosen
    ''' and deleted in the same handler's Finally block.
    ''' </summary>
    Private tempDir As String = ""

    Private Sub btnBrowseOgg_Click(sender As Object, e As EventArgs) Handles btnBrowseOgg.Click
        Me.ActiveControl = Nothing
        Dim ofd As New OpenFileDialog()
        ofd.Filter = "Ogg Vorbis (*.ogg)|*.ogg"
        If ofd.ShowDialog() = DialogResult.OK Then
            txtInputOgg.Text = ofd.FileName
            ' Hitung jumlah track sementara dengan menggunakan aplikasi oggdec
            lblTrackCount.Text = "Calculating number of tracks..."
            Try
                ' Buat folder temp unik
                tempDir = Path.Combine(Path.GetTempPath(), "OggTrackTemp_" & Guid.NewGuid().ToString())
                Directory.CreateDirectory(tempDir)

                ' Salin file OGG ke folder temp dengan nama yang sama

                Dim tempOggPath As String = Path.Combine(tempDir, Path.GetFileName(txtInputOgg.Text))
                ' Decoding a copy inside the temp folder matters because the count below reads
                ' only that folder.
                File.Copy(txtInputOgg.Text, tempOggPath, True)

                ' Jalankan oggdec dari folder Windows di folder temp
                Dim procInfo As New ProcessStartInfo()
                procInfo.FileName = "C:\Windows\oggdec.exe"
                procInfo.Arguments = """" & tempOggPath & """ -q"
                procInfo.WorkingDirectory = tempDir
                procInfo.UseShellExecute = False
                procInfo.CreateNoWindow = True

                Dim proc As Process = Process.Start(procInfo)
                ' Blocks the UI thread until the decoder exits, so every WAV file is written
                ' before the count.
                proc.WaitForExit()
                proc.Dispose()

                ' Hitung file WAV hasil decode
                Dim wavFiles As String() = Directory.GetFiles(tempDir, "*.wav")
                Array.Sort(wavFiles)
                ' The track count is the number of WAV files; for example, three decoded files
                ' give "Number of Tracks: 3".
                lblTrackCount.Text = "Number of Tracks: " & wavFiles.Length.ToString()

                ' Aktifkan komponen setelah berhasil menghitung jumlah track
                txtOutputFolder.Enabled = True
                btnBrowseOut.Enabled = True
                btnStart.Enabled = True

            Catch ex As Exception
                ' On any failure the output and start controls keep whatever enabled state they
                ' had before.
                lblTrackCount.Text = "Number of Tracks: - (Error)"
                MessageBox.Show("Failed to calculate tracks: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Hapus folder temp beserta file OGG dan WAV hasil hitung
                If Directory.Exists(tempDir) Then Directory.Delete(tempDir, True)
            End Try
        End If
    End Sub

    Private Sub btnBrowseOut_Click(sender As Object, e As EventArgs) Handles btnBrowseOut.Click
        Me.ActiveControl = Nothing
        Dim fbd As New FolderBrowserDialog()
        If fbd.ShowDialog() = DialogResult.OK Then
            txtOutputFolder.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        Me.ActiveControl = Nothing
        ' Or evaluates both sides; either empty path stops here, before the worker starts.
        If txtInputOgg.Text = "" Or txtOutputFolder.Text = "" Then
            MessageBox.Show("Please select both an input OGG file and an output folder.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ProgressBar1.Value = 0
        lblStatus.Text = "Decoding in progress..."
        ' Disabling Start prevents a second RunWorkerAsync while the worker is busy, which would
        ' throw InvalidOperationException.
        btnStart.Enabled = False

        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim oggPath As String = txtInputOgg.Text
        Dim outputFolder As String = txtOutputFolder.Text

        Dim windowsFolder As String = "C:\Windows"

        Dim fileNameWithoutExt As String = IO.Path.GetFileNameWithoutExtension(oggPath)
        ' The input is copied next to oggdec.exe and passed by file name only, with that folder as
        ' the working directory, so the WAV search below looks in the same place.
        Dim tempOggPath As String = IO.Path.Combine(windowsFolder, IO.Path.GetFileName(oggPath))

        File.Copy(oggPath, tempOggPath, True)

        ' The Finally block removes the copied OGG even when decoding or moving throws; the
        ' exception still reaches RunWorkerCompleted as e.Error.
        Try
            ' Jalankan oggdec.exe secara asinkron
            Dim procInfo As New ProcessStartInfo()
            procInfo.FileName = IO.Path.Combine(windowsFolder, "oggdec.exe")
            procInfo.Arguments = """" & IO.Path.GetFileName(tempOggPath) & """"
            procInfo.WorkingDirectory = windowsFolder
            procInfo.UseShellExecute = False
            procInfo.CreateNoWindow = True

            Dim proc As Process = Process.Start(procInfo)

            ' Simulasikan progress (oggdec tidak memberikan progress, jadi kita beri indikasi visual)
            While Not proc.HasExited
                ' With no progress from oggdec, the bar holds at 50 while the process runs,
                ' polling every 200 ms; BackgroundWorker raises ProgressChanged on the UI thread.
                BackgroundWorker1.ReportProgress(50) ' Beri indikasi setengah jalan
                Thread.Sleep(200) ' Cegah freeze UI
            End While

            proc.WaitForExit()
            proc.Dispose()

            BackgroundWorker1.ReportProgress(100) ' Menandakan decoding selesai

            ' Ambil semua file WAV yang dihasilkan
            Dim wavFiles As String() = Directory.GetFiles(windowsFolder, fileNameWithoutExt & "*.wav")
            Array.Sort(wavFiles)

            ' A single result keeps the plain base name, so song.ogg yields song.wav.
            If wavFiles.Length = 1 Then
                ' Pindahkan WAV tunggal tanpa penomoran
                Dim singleDest As String = IO.Path.Combine(outputFolder, fileNameWithoutExt & ".wav")
                If File.Exists(singleDest) Then File.Delete(singleDest)
                File.Move(wavFiles(0), singleDest)
            Else
                ' Beri nama berurutan seperti song_001.wav, song_002.wav, dst.
                Dim index As Integer = 1
                For Each wav As String In wavFiles
                    ' Several results get a three-digit suffix counting from 1, such as
                    ' song_001.wav and song_002.wav; an existing target is deleted first because
                    ' File.Move does not overwrite.
                    Dim newFileName As String = IO.Path.Combine(outputFolder, fileNameWithoutExt & "_" & index.ToString("000") & ".wav")
                    If File.Exists(newFileName) Then File.Delete(newFileName)
                    File.Move(wav, newFileName)
                    index += 1
                Next
            End If

        Finally
            ' Bersihkan file OGG sementara dari folder Windows
            If File.Exists(tempOggPath) Then File.Delete(tempOggPath)
        End Try
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Exceptions from DoWork arrive here as e.Error; Start is re-enabled on both paths so the
        ' user can run again.
        If e.Error IsNot Nothing Then
            lblStatus.Text = "Decoding failed."
            btnStart.Enabled = True
            MessageBox.Show("Failed to decode: " & e.Error.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        lblStatus.Text = "Decoding completed successfully."
        btnStart.Enabled = True

        ' Buka folder output
        Try
            ' Starting a folder path opens it in the shell; any failure is ignored so the success
            ' message still appears.
            Process.Start(txtOutputFolder.Text)
        Catch ex As Exception
        End Try

        ' Tampilkan MessageBox
        MessageBox.Show("All tracks have been successfully moved to the output folder.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.favicon
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        MsgBox("OGG Decoder 5.2.0" & vbCrLf & vbCrLf & "Author : Sample Author" & vbCrLf & vbCrLf & "Copyright © 2011 - 2025 Sample Studio. All Rights Reserved.", vbInformation, "About")
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the default mail client through a mailto URI.
        Process.Start("mailto:feedback@sample-studio.example")
    End Sub
End Class

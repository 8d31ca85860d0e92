' Stand-in for oggdec.exe, the Windows decoder that Form1 runs from C:\Windows (see README and
' stubs/layout.sh). Called as Form1 calls it, with the .ogg path and options such as -q that it
' ignores, it writes into its working folder one WAV per track, a track being one logical bitstream
' of a chained Ogg file, in file order: NAME.wav for one track, else NAME_001.wav, NAME_002.wav, ...
' Debian's oggdec decodes each track. An input that is not Ogg gives no WAV and exit code 1.
Module Program
    Function Main(args As String()) As Integer
        Dim input As String = args.FirstOrDefault(Function(a) Not a.StartsWith("-"))
        If input Is Nothing Then
            Console.Error.WriteLine("usage: oggdec.exe FILE.ogg [-q]")
            Return 2
        End If
        Dim tracks As List(Of MemoryStream) = SplitTracks(File.ReadAllBytes(input))
        If tracks.Count = 0 Then
            Console.Error.WriteLine(input & ": not an Ogg file")
            Return 1
        End If
        Dim name As String = Path.GetFileNameWithoutExtension(input)
        For i As Integer = 0 To tracks.Count - 1
            Dim wav As String = If(tracks.Count = 1, name & ".wav", name & "_" & (i + 1).ToString("000") & ".wav")
            If Decode(tracks(i).ToArray(), wav) <> 0 Then Return 1
        Next
        Return 0
    End Function

    ' Cuts the file into Ogg pages and groups them by logical bitstream: a page that begins a
    ' stream starts a new track, any other page joins the track of its serial number.
    Function SplitTracks(data As Byte()) As List(Of MemoryStream)
        Dim tracks As New List(Of MemoryStream)
        Dim bySerial As New Dictionary(Of Integer, MemoryStream)
        Dim pos As Integer = 0
        While pos + 27 <= data.Length AndAlso Text.Encoding.ASCII.GetString(data, pos, 4) = "OggS"
            Dim segments As Integer = data(pos + 26)
            Dim size As Integer = 27 + segments
            If pos + size > data.Length Then Exit While
            For s As Integer = 0 To segments - 1
                size += data(pos + 27 + s)
            Next
            If pos + size > data.Length Then Exit While
            Dim serial As Integer = BitConverter.ToInt32(data, pos + 14)
            If (data(pos + 5) And 2) <> 0 OrElse Not bySerial.ContainsKey(serial) Then
                bySerial(serial) = New MemoryStream()
                tracks.Add(bySerial(serial))
            End If
            bySerial(serial).Write(data, pos, size)
            pos += size
        End While
        Return tracks
    End Function

    ' Hands one track to Debian's oggdec on its standard input; it writes the WAV.
    Function Decode(track As Byte(), wav As String) As Integer
        Dim info As New ProcessStartInfo("oggdec", "-Q -o """ & wav & """ -")
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        Using proc As Process = Process.Start(info)
            proc.StandardInput.BaseStream.Write(track, 0, track.Length)
            proc.StandardInput.Close()
            proc.WaitForExit()
            Return proc.ExitCode
        End Using
    End Function
End Module

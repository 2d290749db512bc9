' Writes a folder per sample with title.txt and its stream files, one ffmpeg run for each stream.
' The first nonzero ffmpeg exit code stops the work and is returned; otherwise it returns 0.
Imports System.IO

''' <summary>Makes a small library of test videos with ffmpeg's lavfi test sources.</summary>
Module MakeLibraryCommand

    ''' <summary>Id, title, lavfi video source, and the stream files to make with their ffmpeg codecs.</summary>
    Private ReadOnly Samples As Object()() = {
        New Object() {"aVx3kP9QmTw", "Test Pattern", "testsrc=size=480x360:rate=25", New String() {"stream.mp4|-c:v libx264 -b:v 1200k -pix_fmt yuv420p -c:a aac", "stream.webm|-c:v libvpx -b:v 1200k -deadline realtime -cpu-used 8 -c:a libvorbis"}},
        New Object() {"Bq7nR2sLx0E", "Colour Bars & Tone", "smptebars=size=480x360:rate=25", New String() {"stream.mp4|-c:v libx264 -b:v 1200k -pix_fmt yuv420p -c:a aac", "stream.flv|-c:v flv1 -b:v 1200k -c:a libmp3lame -ar 44100", "stream.3gp|-s 176x144 -c:v mpeg4 -c:a aac -ar 22050"}},
        New Object() {"Zt4mW8cHy1U", "Mandelbrot: Zoom", "mandelbrot=size=480x360:rate=25", New String() {"22.mp4|-c:v libx264 -b:v 1200k -pix_fmt yuv420p -c:a aac", "stream.webm|-c:v libvpx -b:v 1200k -deadline realtime -cpu-used 8 -c:a libvorbis"}}}

    Function MakeLibrary(ByVal library As String) As Integer
        For Each sample As Object() In Samples
            Dim folder As String = Path.Combine(library, CStr(sample(0)))
            Directory.CreateDirectory(folder)
            File.WriteAllText(Path.Combine(folder, "title.txt"), CStr(sample(1)))
            For Each stream As String In CType(sample(3), String())
                Dim parts As String() = stream.Split("|"c)
                Dim info As New ProcessStartInfo("ffmpeg", "-nostdin -loglevel error -y -f lavfi -i " & CStr(sample(2)) & " -f lavfi -i sine=frequency=440 -t 20 " & parts(1) & " """ & Path.Combine(folder, parts(0)) & """")
                info.UseShellExecute = False
                Using ffmpeg As Process = Process.Start(info)
                    ffmpeg.WaitForExit()
                    If ffmpeg.ExitCode <> 0 Then Return ffmpeg.ExitCode
                End Using
            Next
        Next
        Return 0
    End Function

End Module

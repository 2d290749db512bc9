' Stand-in for the converter that the program bundles as My.Resources.ffmpeg and writes next to
' itself as ffmpeg.exe. Mono starts a managed .exe but not a script, so this small program hands its
' arguments to Debian's ffmpeg (backslashes turned to slashes), relays ffmpeg's standard error line
' by line and returns ffmpeg's exit code.
Module Program

    Function Main(ByVal args() As String) As Integer
        Dim quoted As New List(Of String)
        For Each arg As String In args
            quoted.Add(Chr(34) & arg.Replace("\", "/").Replace(Chr(34), "\" & Chr(34)) & Chr(34))
        Next

        Dim info As New ProcessStartInfo("ffmpeg", String.Join(" ", quoted))
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardError = True
        Using ffmpeg As Process = Process.Start(info)
            ffmpeg.StandardInput.Close()
            Dim line As String = ffmpeg.StandardError.ReadLine()
            While line IsNot Nothing
                Console.Error.WriteLine(line)
                line = ffmpeg.StandardError.ReadLine()
            End While
            ffmpeg.WaitForExit()
            Return ffmpeg.ExitCode
        End Using
    End Function

End Module

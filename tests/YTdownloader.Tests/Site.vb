Imports System.IO
Imports System.Net

<CollectionDefinition("site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of Site)
End Class

''' <summary>
''' The site stand-in (stubs/site) on a free port of this machine, reached as the proxy of the
''' tests' web requests. The tests of the "site" collection share one, with the program's own
''' version and a library it makes once.
''' </summary>
Public Class Site
    Implements IDisposable

    Private Shared ReadOnly SiteExe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "site", "bin", "site.exe"))
    Public Shared ReadOnly Library As String = Path.Combine(Ui.Root, "library")

    Public ReadOnly Port As Integer
    Private ReadOnly server As Process

    Public Sub New()
        Me.New("215")
    End Sub

    Friend Sub New(ByVal version As String)
        If Not Directory.Exists(Library) Then
            Run(SiteExe, "make-library """ & Library & """").WaitForExit()
        End If
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        server = Run(SiteExe, Port & " """ & Library & """ " & version)
        Ui.WaitUntil(Function() server.StandardOutput.ReadLine() IsNot Nothing, 20)
        Use()
    End Sub

    Private Shared Function Run(ByVal exe As String, ByVal arguments As String) As Process
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & arguments)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Return Process.Start(info)
    End Function

    ''' <summary>Makes this site the proxy of the tests' requests.</summary>
    Public Sub Use()
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Port)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
    End Sub

End Class

Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's forms as a user would, on the test's own thread: answers every message
''' box (keeping its text), acts on dialogs when they open, and pumps the message loop while it
''' waits. The tests keep their settings in a folder of their own, and the system browser they
''' start only records the address it is given.
''' </summary>
Friend Class Ui
    Implements IDisposable

    Public Shared ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "ytdownloader-tests-" & Process.GetCurrentProcess().Id)
    ''' <summary>xdg-open runs $BROWSER with %s replaced by the address: here that makes a folder.</summary>
    Public Shared ReadOnly Opened As String = Path.Combine(Root, "opened")

    Public ReadOnly Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Private ReadOnly handlers As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private WithEvents watch As New Timer With {.Interval = 50, .Enabled = True}
    Private ReadOnly main As New List(Of YTdownloader.Mainform)

    ''' <summary>The program's own settings.</summary>
    Public Shared ReadOnly Property Settings As YTdownloader.My.MySettings
        Get
            Return YTdownloader.My.MySettings.Default
        End Get
    End Property

    ''' <summary>Exceptions that reached the message loop: a test fails on them.</summary>
    Private Shared ReadOnly Failures As New List(Of Exception)

    Shared Sub New()
        AddHandler Application.ThreadException, Sub(sender, e) Failures.Add(e.Exception)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Root, "home"))
        Environment.SetEnvironmentVariable("BROWSER", "mkdir -p " & Opened & "/%s")
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
    End Sub

    ''' <summary>Shows the main window as the program does, with these settings saved first.</summary>
    Public Function ShowMain(Optional ByVal savefolder As String = "", Optional ByVal convertto As String = "keep same", Optional ByVal format As String = "keep same") As YTdownloader.Mainform
        Settings("savefolder") = savefolder
        Settings("convertto") = convertto
        Settings("format") = format
        Settings.Save()
        Dim form As New YTdownloader.Mainform
        main.Add(form)
        form.Show()
        Pump()
        Return form
    End Function

    ''' <summary>Runs act on the next open form of type T (a dialog shown modally).</summary>
    Public Sub OnShown(Of T As Form)(ByVal act As Action(Of T))
        handlers.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) act(CType(f, T))))
    End Sub

    Private Sub watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles watch.Tick
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            If form.GetType().Name = "MessageBoxForm" AndAlso form.DialogResult = DialogResult.None Then
                Messages.Add(CStr(form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)))
                form.DialogResult = Answer
            End If
            Dim handler = handlers.FirstOrDefault(Function(h) h.Key Is form.GetType())
            If handler.Value IsNot Nothing AndAlso form.Visible Then
                handlers.Remove(handler)
                ' Posted, so that this tick ends first and can answer the message boxes it shows.
                form.BeginInvoke(New MethodInvoker(Sub() handler.Value.Invoke(form)))
            End If
        Next
    End Sub

    ''' <summary>Pumps the message loop until done() holds or the time runs out.</summary>
    Public Shared Function WaitUntil(ByVal done As Func(Of Boolean), Optional ByVal seconds As Double = 60) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        While Not done()
            If Date.Now > limit Then Return False
            Pump()
        End While
        Return True
    End Function

    ''' <summary>Pumps until the status window is empty again, keeping every kind of row it showed.</summary>
    Public Shared Function WaitForJobs(ByVal status As YTdownloader.StatusForm, Optional ByVal kinds As HashSet(Of String) = Nothing) As Boolean
        Return Ui.WaitUntil(Function()
                                For Each row As ListViewItem In status.lvProgress.Items
                                    If kinds IsNot Nothing Then kinds.Add(row.SubItems(3).Text)
                                Next
                                Return status.lvProgress.Items.Count = 0
                            End Function)
    End Function

    Public Shared Sub Pump()
        Application.DoEvents()
        Threading.Thread.Sleep(20)
        Application.DoEvents()
    End Sub

    ''' <summary>True once the system browser has been asked to open this address.</summary>
    Public Shared Function WasOpened(ByVal address As String) As Boolean
        Return WaitUntil(Function() Directory.Exists(Path.Combine(Opened, address.Replace("://", ":/"))), 20)
    End Function

    Public Shared Sub ClickLink(ByVal link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    ''' <summary>A fresh folder under the tests' own.</summary>
    Public Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Root, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>A short media file made with ffmpeg's test sources.</summary>
    Public Shared Function MakeMedia(ByVal file As String) As String
        Dim info As New ProcessStartInfo("ffmpeg", "-nostdin -loglevel error -f lavfi -i testsrc=size=160x120:rate=10 -f lavfi -i sine -t 20 -y """ & file & """")
        info.UseShellExecute = False
        Process.Start(info).WaitForExit()
        Return file
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As YTdownloader.Mainform In main
            If Not form.IsDisposed Then form.Close()
        Next
        Pump()
        watch.Dispose()
        Dim failed As Exception() = Failures.ToArray()
        Failures.Clear()
        If failed.Length > 0 Then Throw New AggregateException(failed)
    End Sub
End Class

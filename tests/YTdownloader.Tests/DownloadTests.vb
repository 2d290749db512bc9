Imports System.IO
Imports YTdownloader

<Collection("site")>
Public Class DownloadTests

    Public Sub New(ByVal site As Site)
        site.Use()
    End Sub

    ''' <summary>
    ''' Later calls reuse the one StatusForm, and Single fails if a second one opens.
    ''' </summary>
    Private Shared Function Download(ByVal main As Mainform, ByVal quality As String) As StatusForm
        main.cbVidQuality.Text = quality
        main.btnDownload.PerformClick()
        Return Application.OpenForms.OfType(Of StatusForm).Single()
    End Function

    ''' <summary>Starts the download of the library's longest video and waits until it runs.</summary>
    Private Shared Function StartLongDownload(ByVal ui As Ui, ByVal main As Mainform) As StatusForm
        ' "MP4 HD 720p" is the label for Mandelbrot's 22.mp4 (itag 22). The site sends 64 KiB
        ' every 50 ms, so the job stays in its Download step long enough for the callers to cancel
        ' it.
        BrowserTests.Browse(ui, main, BrowserTests.Mandelbrot)
        Dim status As StatusForm = Download(main, "MP4 HD 720p")
        ' Column 3 of a row holds the job's current step: Queue, Download or Conversion.
        Assert.True(Ui.WaitUntil(Function() status.lvProgress.Items(0).SubItems(3).Text = "Download"))
        Return status
    End Function

    <Fact>
    Public Sub DownloadKeepSameSavesTheServedVideoAsTitleAndTime()
        Using ui As New Ui
            Dim folder As String = Ui.NewFolder()
            ' The first click fails on the missing folder. Once the folder is fixed, a cleared
            ' quality gives the second message.
            Dim main As Mainform = ui.ShowMain(Path.Combine(folder, "missing"))
            BrowserTests.Browse(ui, main, BrowserTests.Pattern)
            main.btnDownload.PerformClick()
            main.tbFolder.Text = folder
            main.cbVidQuality.SelectedIndex = -1
            main.btnDownload.PerformClick()
            Assert.Equal({"The folder you entered does not exist", "Please select an input quality format"}, ui.Messages)

            Dim kinds As New HashSet(Of String)
            ' With no conversion chosen, the job only queues and downloads. WebM Medium 360p is
            ' Test Pattern's stream.webm (itag 43).
            Assert.True(Ui.WaitForJobs(Download(main, "WebM Medium 360p"), kinds))
            Assert.Equal({"Queue", "Download"}, kinds)
            Dim saved As String = Directory.GetFiles(folder).Single()
            ' The saved name is the page title, a dash, a run of digits, and the stream's
            ' extension.
            Assert.Matches("/Test Pattern-[0-9]+\.webm$", saved)
            ' The saved file must match the library's file byte for byte, so nothing was lost to
            ' the paced chunks.
            Assert.Equal(File.ReadAllBytes(Path.Combine(Site.Library, "aVx3kP9QmTw", "stream.webm")), File.ReadAllBytes(saved))
            Assert.Equal(2, ui.Messages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DownloadWithATypeAndFormatConvertsTheVideo()
        Using ui As New Ui
            Dim folder As String = Ui.NewFolder()
            Dim main As Mainform = ui.ShowMain(folder, "MP3", "MP3 128 kbit/s")
            BrowserTests.Browse(ui, main, BrowserTests.Bars)
            Dim kinds As New HashSet(Of String)
            ' FLV Small 240p is the Bars stream.flv (itag 5). The type and format given at startup
            ' add a Conversion step.
            Assert.True(Ui.WaitForJobs(Download(main, "FLV Small 240p"), kinds))
            Assert.Equal({"Queue", "Download", "Conversion"}, kinds)
            ' The title's "&" is dropped from the file name and the spaces around it stay, giving
            ' "Colour Bars  Tone".
            Assert.Single(Directory.GetFiles(folder, "Colour Bars  Tone-*.flv"))
            ' The converted file keeps the download's name and adds the format, with its slash
            ' dropped.
            Dim converted As String = Directory.GetFiles(folder, "Colour Bars  Tone-*-MP3 128 kbits.mp3").Single()
            Assert.True(New FileInfo(converted).Length > 100000)
            Assert.Empty(ui.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CancelStopsTheSelectedJobAndCancelAllStopsEveryJob()
        Using ui As New Ui
            Dim folder As String = Ui.NewFolder()
            Dim main As Mainform = ui.ShowMain(folder)
            Dim status As StatusForm = StartLongDownload(ui, main)
            ' With no row selected, cancel only shows a message. Once the row is selected, cancel
            ' stops the job and its partial file is removed.
            status.btnCancelOne.PerformClick()
            Assert.Equal({"There is no item selected for removal from list"}, ui.Messages)
            status.lvProgress.Items(0).Selected = True
            status.btnCancelOne.PerformClick()
            Assert.True(Ui.WaitForJobs(status) And Ui.WaitUntil(Function() Directory.GetFiles(folder).Length = 0))

            Download(main, "MP4 HD 720p")
            Threading.Thread.Sleep(20)
            Download(main, "WebM HD 720p")
            ' Both jobs must be downloading at the same time before Cancel All is tried.
            Assert.True(Ui.WaitUntil(Function() status.lvProgress.Items.Cast(Of ListViewItem).Count(Function(row) row.SubItems(3).Text = "Download") = 2))
            status.btnCancel.PerformClick()
            ' Cancel All disables both buttons at once, and they return only after every job has
            ' stopped and the list is empty.
            Assert.False(main.btnDownload.Enabled Or status.btnCancel.Enabled)
            Assert.True(Ui.WaitUntil(Function() main.btnDownload.Enabled And status.btnCancel.Enabled))
            Assert.Empty(status.lvProgress.Items)
            Assert.Empty(Directory.GetFiles(folder))
            ' The only message is the earlier one about no selection.
            Assert.Single(ui.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ExitCancelsRunningJobsAndClosesTheWindows()
        Using ui As New Ui
            Dim folder As String = Ui.NewFolder()
            Dim main As Mainform = ui.ShowMain(folder)
            Dim status As StatusForm = StartLongDownload(ui, main)
            main.ExitToolStripMenuItem.PerformClick()
            ' Exit disposes both forms before PerformClick returns. The partial file must then
            ' disappear within the limit of 5.
            Assert.True(main.IsDisposed And status.IsDisposed)
            Assert.True(Ui.WaitUntil(Function() Directory.GetFiles(folder).Length = 0, 5))
            Assert.Empty(ui.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CheckForUpdatesAnswersBothWaysAndWhenTheSiteCannotBeReached()
        Using ui As New Ui
            Dim main As Mainform = ui.ShowMain()
            ' The shared site serves the version the test setup gave it, which gets the "no new
            ' version" answer.
            main.CheckForUpdatesToolStripMenuItem.PerformClick()
            Assert.Equal({"There is no new version available"}, ui.Messages)

            ' While this second site serves version 216, the check offers the download page.
            ' Answer Yes makes it open that page.
            Using newer As New Site("216")
                ui.Answer = DialogResult.Yes
                main.CheckForUpdatesToolStripMenuItem.PerformClick()
                Assert.Equal("A new version is available. Do you want to go to the download page?", ui.Messages(1))
                Assert.True(Ui.WasOpened("http://www.mediasaver.example/get-latest.html"))
            End Using
            ui.Answer = DialogResult.OK
            main.CheckForUpdatesToolStripMenuItem.PerformClick()
            ' With the second site disposed, the third check still shows exactly one message, and
            ' it is neither of the version answers.
            Assert.Equal(3, ui.Messages.Count)
            Assert.DoesNotContain("version", ui.Messages(2))
        End Using
    End Sub

End Class

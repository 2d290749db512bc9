Imports YTdownloader

<Collection("site")>
Public Class BrowserTests

    Public Sub New(ByVal site As Site)
        site.Use()
    End Sub

    ''' <summary>
    ''' The three ids are the folders that MakeLibrary creates: Test Pattern (mp4 and webm), Colour
    ''' Bars &amp; Tone (mp4, flv and 3gp) and Mandelbrot: Zoom, whose 22.mp4 is served as itag 22.
    ''' </summary>
    Friend Const Pattern As String = "http://www.youtube.com/watch?v=aVx3kP9QmTw"
    Friend Const Bars As String = "http://www.youtube.com/watch?v=Bq7nR2sLx0E"
    Friend Const Mandelbrot As String = "http://www.youtube.com/watch?v=Zt4mW8cHy1U"

    ''' <summary>Browse > To YouTube URL... with this address, as a user types it.</summary>
    Friend Shared Sub Browse(ByVal ui As Ui, ByVal main As Mainform, ByVal address As String)
        ' The callback is registered before the menu click at the end, so it is in place when the
        ' dialog appears.
        ui.OnShown(Of YouTubeUrl)(Sub(dialog)
                                      dialog.txtURL.Text = address
                                      dialog.OK_Button.PerformClick()
                                  End Sub)
        main.ToYouTubeURLToolStripMenuItem.PerformClick()
        ' The load ends later, on the message loop, so the test waits for the typed address and an
        ' idle control rather than checking right after the click. The address must come back as
        ' the exact same string.
        Assert.True(Ui.WaitUntil(Function() main.WebBrowser1.Url IsNot Nothing AndAlso main.WebBrowser1.Url.ToString() = address AndAlso Not main.WebBrowser1.IsBusy))
        Ui.Pump()
    End Sub

    ''' <summary>
    ''' The home page and each watch page set the form's caption from their title, which is how the
    ''' test tells the pages apart.
    ''' </summary>
    <Fact>
    Public Sub WatchPageBuildsTheQualityListAndAPageWithoutStreamsEmptiesIt()
        Using ui As New Ui
            Dim main As Mainform = ui.ShowMain()
            Assert.True(Ui.WaitUntil(Function() main.Text = "YouTube"))
            Assert.Contains("Donate", main.WebBrowserPayPal.DocumentText)
            Browse(ui, main, Pattern)
            Assert.Equal("Test Pattern - YouTube", main.Text)
            ' Test Pattern serves stream.mp4 (itag 18) and stream.webm (itag 43), which give these
            ' two entries. They are sorted first because the site lists the folder's files in no
            ' fixed order.
            Assert.Equal({"MP4 Medium 360p", "WebM Medium 360p"}, main.cbVidQuality.Items.Cast(Of String).OrderBy(Function(q) q))
            Assert.Equal("MP4 Medium 360p", main.cbVidQuality.Text)
            Assert.True(main.btnDownload.Enabled And main.cbVidQuality.Enabled)

            ' An unknown id gets a page with no stream map. The quality list that the earlier page
            ' filled must then be emptied and disabled.
            Browse(ui, main, "http://www.youtube.com/watch?v=unknown0000")
            Assert.Empty(main.cbVidQuality.Items)
            Assert.False(main.btnDownload.Enabled Or main.cbVidQuality.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub UrlDialogRefusesAnAddressThatIsNotAWatchPagePastesTheClipboardAndTakesTheSecureScheme()
        Using ui As New Ui
            Dim main As Mainform = ui.ShowMain()
            ui.OnShown(Of YouTubeUrl)(Sub(dialog)
                                          ' A results address is not a watch page, so the first OK
                                          ' only shows a message. Pasting Bars from the clipboard
                                          ' then gives an address that the second OK accepts.
                                          dialog.txtURL.Text = "http://www.youtube.com/results?q=bars"
                                          dialog.OK_Button.PerformClick()
                                          Clipboard.SetText(Bars)
                                          dialog.btnPaste.PerformClick()
                                          dialog.OK_Button.PerformClick()
                                      End Sub)
            main.ToYouTubeURLToolStripMenuItem.PerformClick()
            ' Messages holds exactly one entry, so the pasted address raised none.
            Assert.Equal({"You did not enter a valid YouTube URL"}, ui.Messages)
            Assert.True(Ui.WaitUntil(Function() main.Text = "Colour Bars & Tone - YouTube"))

            ' The https form of a watch address is accepted without a message (checked by Single
            ' below). Only the control's address is awaited, not a page title.
            Dim secure As String = Pattern.Replace("http:", "https:")
            ui.OnShown(Of YouTubeUrl)(Sub(dialog)
                                          dialog.txtURL.Text = secure
                                          dialog.OK_Button.PerformClick()
                                          dialog.Cancel_Button.PerformClick()
                                      End Sub)
            main.ToYouTubeURLToolStripMenuItem.PerformClick()
            Assert.Single(ui.Messages)
            Assert.True(Ui.WaitUntil(Function() main.WebBrowser1.Url.ToString() = secure, 20))
        End Using
    End Sub

    <Fact>
    Public Sub BackAndForwardFollowTheHistory()
        Using ui As New Ui
            Dim main As Mainform = ui.ShowMain()
            ' Browsing from the home page leaves it behind in the history, so back is on and
            ' forward is off.
            Browse(ui, main, Pattern)
            Assert.True(main.btnback.Enabled And main.BackToolStripMenuItem.Enabled)
            Assert.False(main.btnforward.Enabled Or main.ForwardToolStripMenuItem.Enabled)
            Browse(ui, main, Bars)

            main.btnback.PerformClick()
            Assert.True(Ui.WaitUntil(Function() main.Text = "Test Pattern - YouTube"))
            Assert.True(main.btnforward.Enabled And main.ForwardToolStripMenuItem.Enabled)
            ' Back from Test Pattern returns to the first entry, the home page, where back turns
            ' off again.
            main.BackToolStripMenuItem.PerformClick()
            Assert.True(Ui.WaitUntil(Function() main.Text = "YouTube"))
            Assert.False(main.btnback.Enabled Or main.BackToolStripMenuItem.Enabled)

            ' Two forward clicks are made with no wait between them. They must still end on Bars,
            ' so the second click has to count the first before its page has loaded.
            main.ForwardToolStripMenuItem.PerformClick()
            main.btnforward.PerformClick()
            Assert.True(Ui.WaitUntil(Function() main.Text = "Colour Bars & Tone - YouTube"))
            Assert.False(main.btnforward.Enabled Or main.ForwardToolStripMenuItem.Enabled)
        End Using
    End Sub

End Class

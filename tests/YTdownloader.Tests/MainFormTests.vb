Imports System.IO
Imports YTdownloader

''' <summary>
''' Tests drive the main window through Ui, which saves the settings before showing it, answers its
''' message boxes and keeps their text, and acts on dialogs when they open. Because a dialog is
''' modal, the menu click that opens it does not return until the dialog closes. Each action for a
''' dialog is therefore registered with OnShown before that click, and the action itself must close
''' the dialog. Saved settings are checked by reloading them from disk.
''' </summary>
Public Class MainFormTests

    <Fact>
    Public Sub StartListsTheCatalogAndTheSettings()
        Using ui As New Ui
            Dim folder As String = Ui.NewFolder()
            Dim main As Mainform = ui.ShowMain(folder, "MP3", "MP3 192 kbit/s")
            ' The target list starts with "keep same", and the format list holds only the formats
            ' of the saved target, MP3, with the saved choice selected.
            Assert.Equal({"keep same", "AVI", "M4A", "MP3", "MP4", "OGG", "WAV", "WebM"}, main.cbConvertTo.Items.Cast(Of String))
            Assert.Equal("MP3", main.cbConvertTo.Text)
            Assert.Equal({"MP3 128 kbit/s", "MP3 192 kbit/s", "MP3 320 kbit/s"}, main.cbFormat.Items.Cast(Of String))
            Assert.Equal("MP3 192 kbit/s", main.cbFormat.Text)
            Assert.Equal(folder, main.tbFolder.Text)
            ' Ui records the text of every message box, so an empty list means the window started
            ' without showing one.
            Assert.Empty(ui.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsAreSavedTakenByTheMainWindowAndPassedToTheConverter()
        Using ui As New Ui
            Dim main As Mainform = ui.ShowMain()
            ui.OnShown(Of OptionsForm)(Sub(options)
                                           options.cbConvertTo.Text = "OGG"
                                           options.cbFormat.Text = "Vorbis quality 7"
                                           options.chkThreads.Checked = False
                                           options.UpDownThreads.Value = 3
                                           options.OK_Button.PerformClick()
                                       End Sub)
            main.OptionsToolStripMenuItem.PerformClick()
            Assert.Equal("OGG", main.cbConvertTo.Text)
            Assert.Equal("Vorbis quality 7", main.cbFormat.Text)
            Dim output As String = "out"
            ' Example: with threads unchecked and a count of 3, the saved options give "-threads
            ' 3". The output name gets the format added, so "out" becomes "out-Vorbis quality
            ' 7.ogg".
            Assert.Equal("-i ""in.mp4"" -vn -c:a libvorbis -q:a 7 -threads 3  ""out-Vorbis quality 7.ogg""", YoutubeDownloadUtils.MakeCommandLine("OGG", "Vorbis quality 7", "in.mp4", output, ".ogg"))

            ui.OnShown(Of OptionsForm)(Sub(options)
                                           Assert.Equal("Vorbis quality 7", options.cbFormat.Text)
                                           ' Or evaluates both sides, so this holds only when the
                                           ' dialog reopened with a count of 3 and the box
                                           ' unchecked, as saved the first time.
                                           Assert.False(options.UpDownThreads.Value <> 3 Or options.chkThreads.Checked)
                                           options.chkThreads.Checked = True
                                           ' This button asks the system browser to open a page,
                                           ' which WasOpened then waits for.
                                           options.btnInputFile.PerformClick()
                                           options.OK_Button.PerformClick()
                                       End Sub)
            main.OptionsToolStripMenuItem.PerformClick()
            Assert.True(Ui.WasOpened("http://www.helpdesk.example/tips.html"))
            ' Once the box is checked, the saved count of 3 no longer reaches the command line,
            ' which uses "auto" instead.
            Assert.Contains(" -threads auto ", YoutubeDownloadUtils.MakeCommandLine("OGG", "Vorbis quality 7", "in.mp4", output, ".ogg"))
        End Using
    End Sub

    <Fact>
    Public Sub HelpTipsAndAboutOpenTheirPages()
        Using ui As New Ui
            Dim main As Mainform = ui.ShowMain()
            main.HelpToolStripMenuItem1.PerformClick()
            Assert.True(Ui.WasOpened("http://www.mediasaver.example/help-screenshots.html"))
            main.TipsToolStripMenuItem.PerformClick()
            Assert.True(Ui.WasOpened("http://www.mediasaver.example/help-tips.html"))

            Dim about As New List(Of String)
            ' The texts are copied inside the action while the dialog is open, and closing the box
            ' lets the About click return.
            ui.OnShown(Of AboutBox1)(Sub(box)
                                         about.AddRange({box.LabelProductName.Text, box.LabelVersion.Text, box.LabelCopyright.Text, box.LinkLabel1.Text, box.TextBoxDescription.Text})
                                         Ui.ClickLink(box.LinkLabel1)
                                         box.Close()
                                     End Sub)
            main.AboutToolStripMenuItem.PerformClick()
            Assert.Equal({"Youtube Downloader", "Version 2.1.5.0", "Copyright © 2011 www.videotool.example", "www.videotool.example", YoutubeDownloadUtils.GetDisclaimer()}, about)
            Assert.True(Ui.WasOpened("http://www.videotool.example"))

            ' The main window's link shows the disclaimer in a message box instead of opening a
            ' page.
            Ui.ClickLink(main.LinkLabel1)
            Assert.Equal({YoutubeDownloadUtils.GetDisclaimer()}, ui.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ExitSavesTheFolderOnlyWhenItExists()
        Using ui As New Ui
            Dim folder As String = Ui.NewFolder()
            Dim main As Mainform = ui.ShowMain(folder)
            ' A folder that does not exist, so Exit must keep the folder saved before it.
            main.tbFolder.Text = Path.Combine(folder, "gone")
            main.ExitToolStripMenuItem.PerformClick()
            ' Reload reads the file again, which proves the value was written to disk and is not
            ' only held in memory.
            Ui.Settings.Reload()
            Assert.Equal(folder, Ui.Settings("savefolder"))

            Dim other As String = Ui.NewFolder()
            ' The folder exists this time, so Exit saves it and disposes the window.
            main = ui.ShowMain(folder)
            main.tbFolder.Text = other
            main.ExitToolStripMenuItem.PerformClick()
            Assert.True(main.IsDisposed)
            Ui.Settings.Reload()
            Assert.Equal(other, Ui.Settings("savefolder"))
        End Using
    End Sub

End Class

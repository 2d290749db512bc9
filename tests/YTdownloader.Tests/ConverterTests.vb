Imports System.IO
Imports YTdownloader

Public Class ConverterTests

    ''' <summary>
    ''' Single fails unless exactly one Converter is open after the menu click and the pump.
    ''' </summary>
    Private Shared Function OpenConverter(ByVal main As Mainform) As Converter
        main.ConvertToolStripMenuItem.PerformClick()
        Ui.Pump()
        Return Application.OpenForms.OfType(Of Converter).Single()
    End Function

    <Fact>
    Public Sub ConvertQueuesAndConvertsEveryListedFile()
        Using ui As New Ui
            Dim folder As String = Ui.NewFolder()
            Dim main As Mainform = ui.ShowMain(folder)
            Dim conv As Converter = OpenConverter(main)
            For Each name As String In {"first.mp4", "second.mp4"}
                conv.lvFiles.Items.Add(Ui.MakeMedia(Path.Combine(folder, name)))
            Next
            conv.cbConvertTo.Text = "MP3"
            conv.cbFormat.Text = "MP3 192 kbit/s"
            ' The same folder written as a share: "\\tmp\..." names it here too.
            Dim share As String = "\" & folder.Replace("/", "\")
            conv.txtOutputDir.Text = share

            Dim rowTypes As New HashSet(Of String)
            ' OK moves the listed files into jobs on the StatusForm, which empties the converter's
            ' list.
            conv.OK_Button.PerformClick()
            Assert.Equal(0, conv.lvFiles.Items.Count)
            Dim status As StatusForm = Application.OpenForms.OfType(Of StatusForm).Single()
            ' Each row shows the output folder exactly as typed, share form included, followed by
            ' a backslash.
            Assert.All(status.lvProgress.Items.Cast(Of ListViewItem), Sub(row) Assert.StartsWith(share & "\", row.Text))
            ' The status list is changed only on the thread that owns it.
            Dim threads As New HashSet(Of Integer)
            ' Each repaint of the list records the thread that caused it. The check below requires
            ' that all of them ran on the test's own thread.
            AddHandler status.lvProgress.Invalidated, Sub() threads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
            Assert.True(Ui.WaitForJobs(status, rowTypes))
            Assert.Equal({Threading.Thread.CurrentThread.ManagedThreadId}, threads)
            ' The output name ends in the format text with its slash dropped: "MP3 192 kbit/s"
            ' gives "-MP3 192 kbits.mp3", once for each of the two inputs.
            Assert.Equal(2, Directory.GetFiles(folder, "*-MP3 192 kbits.mp3").Length)
            Assert.Contains("Conversion", rowTypes)
            Assert.All(Directory.GetFiles(folder, "*.mp3"), Sub(f) Assert.True(New FileInfo(f).Length > 10000))
            Assert.Empty(ui.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertNamesWhatIsMissing()
        Using ui As New Ui
            Dim folder As String = Ui.NewFolder()
            Dim conv As Converter = OpenConverter(ui.ShowMain(folder))
            ' Three clicks give three messages, in order: no format selected, then a folder that
            ' does not exist, then a folder that exists but an empty file list.
            conv.cbConvertTo.SelectedIndex = -1
            conv.OK_Button.PerformClick()
            conv.cbConvertTo.Text = "WAV"
            conv.txtOutputDir.Text = Path.Combine(folder, "missing")
            conv.OK_Button.PerformClick()
            conv.txtOutputDir.Text = folder
            conv.OK_Button.PerformClick()
            Assert.Equal({"Please select an output format", "The output folder you entered does not exist", "You need to specify one ore more valid input files"}, ui.Messages)
        End Using
    End Sub

End Class

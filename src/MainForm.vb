' Downloads videos found on the page in the embedded browser and can convert them with ffmpeg,
' through a queue of WorkqueueItem jobs held in WorkArray. btnDownload_Click_1 and QueueConvert
' add jobs. Timer1_Tick walks the queue, starts up to two WebClient downloads and one
' BackgroundWorker conversion at a time, and drops finished jobs. WebClient_DownloadFileCompleted
' decides whether a downloaded job goes on to conversion, and bw_DoWork runs ffmpeg and passes
' each output line to UpdateConversionProgress. These paths share the per-job flags, bDoCancel and
' FileToCancel; the status form sets the last two through its DoCancel and DoCancelOne events.
Imports System.Environment
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.IO

Public Class Mainform

    ''' <summary>
    ''' Describes one job's files and conversion target. The instance is passed as the user state to
    ''' DownloadFileAsync and as the argument to RunWorkerAsync, so both handlers get it back.
    ''' </summary>
    Public Class ConversionInfo
        ''' <summary>
        ''' Names the job's row in the status list, and is one of the two values a single-job cancel
        ''' can match.
        ''' </summary>
        Public Title As String
        Public InputFileName As String
        ''' <summary>
        ''' For downloads this name has no extension; ConvertFileExt holds the extension separately.
        ''' </summary>
        Public OutputFileName As String
        Public ConvertFileExt As String
        Public Format As String
        Public ConvertTo As String
        ''' <summary>
        ''' Reset when the download starts and again when the conversion starts, so each phase
        ''' reports its own elapsed time.
        ''' </summary>
        Public StartedAt As Date
    End Class

    ''' <summary>
    ''' One queued job. Timer1_Tick reads the flags to decide what to start, and IsTaskFinished
    ''' reads them to decide when to drop the job.
    ''' </summary>
    Public Class WorkqueueItem
        ''' <summary>
        ''' Set only for download jobs. Jobs from QueueConvert leave it Nothing, so Timer1_Tick
        ''' never starts a download for them.
        ''' </summary>
        Public WorkWebClient As System.Net.WebClient
        Public DownloadURL As String

        ''' <summary>
        ''' Stays Nothing until a conversion is needed. WebClient_DownloadFileCompleted or
        ''' QueueConvert create it.
        ''' </summary>
        Public WorkConverter As System.ComponentModel.BackgroundWorker
        ''' <summary>
        ''' True while the job waits for Timer1_Tick to start its next phase. Only waiting jobs are
        ''' dropped straight away by a cancel-all or a matching single cancel.
        ''' </summary>
        Public IsQueueItem As Boolean = True
        Public IsDownLoading As Boolean = False
        Public IsDownComplete As Boolean = False
        Public IsConverting As Boolean = False
        ''' <summary>
        ''' Set when the download failed or was cancelled, which keeps Timer1_Tick from starting a
        ''' conversion.
        ''' </summary>
        Public IsDownCanceled As Boolean = False
        Public IsConvertComplete As Boolean = False
        Public ConvInfo As Mainform.ConversionInfo
    End Class

    ''' <summary>
    ''' Created with the form and kept for its whole life; its list view shows one row per job
    ''' title.
    ''' </summary>
    Private frmStatus As New StatusForm
    ''' <summary>
    ''' Nothing until the convert window is first opened; it is recreated after that window is
    ''' disposed.
    ''' </summary>
    Private frmConvert As Converter
    ''' <summary>
    ''' Cancel-all flag. Timer1_Tick clears it only once the queue is empty, so no new work starts
    ''' until then.
    ''' </summary>
    Private bDoCancel As Boolean = False
    ''' <summary>
    ''' Touched on the UI thread; bw_DoWork reaches it only through Invoke.
    ''' </summary>
    Private WorkArray As New System.Collections.ArrayList
    ''' <summary>
    ''' The user's last quality choice. It is kept across page loads so the same quality is picked
    ''' again when the new page offers it.
    ''' </summary>
    Private SelectedInputVidQualityText As String = "MP4 Medium 360p"
    ''' <summary>
    ''' Set by the status form to a title or input file name. The first download, conversion or
    ''' waiting job that matches clears it again.
    ''' </summary>
    Private FileToCancel As String = String.Empty

    Private Sub Mainform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim workingArea As Rectangle
        workingArea = Screen.PrimaryScreen.WorkingArea
        ' Makes the form as tall as the primary screen's working area and moves it to the top
        ' edge.
        Me.Size = New Size(Me.Width, workingArea.Height)
        Dim tmpMainLocation As New Point(Me.Location)
        tmpMainLocation.Y = 0
        Me.Location = tmpMainLocation
        Me.BackColor = Color.FromArgb(230, 230, 230)

        ' The status form lives as long as this form, so these handlers are attached once.
        AddHandler frmStatus.DoCancel, AddressOf Me.DoCancel
        AddHandler frmStatus.DoCancelOne, AddressOf Me.DoCancelOne

        ' The list is filled unsorted so "keep same" can stay first at index 0.
        YoutubeDownloadUtils.LoadConvertToFromXMLResource(cbConvertTo)
        cbConvertTo.Sorted = False
        cbConvertTo.Items.Insert(0, "keep same")
        cbConvertTo.Text = "keep same"


        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)

        WebBrowserPayPal.DocumentText = My.Resources.paypal
        Me.BringToFront()

        Try
            ' The convert target is set before the format. Its SelectedIndexChanged handler
            ' refills cbFormat, and only then can the saved format text be matched.
            tbFolder.Text = My.Settings("savefolder")
            cbConvertTo.Text = My.Settings("convertto")
            cbFormat.Text = My.Settings("format")
        Catch ex As Exception
            tbFolder.Text = "C:\"
            MessageBox.Show(ex.Message, "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try


    End Sub

    Private Sub Mainform_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Paints a horizontal gradient over the whole client area. The brush is disposed on every
        ' paint because a new one is made each time.
        Dim rectGradient As New Rectangle(0, 0, Me.Width, Me.Height)
        Dim gradientBrush As New LinearGradientBrush(New Point(0, 0), New Point(Me.Width, 0), Color.FromArgb(230, 230, 230), Color.LightGray)
        e.Graphics.FillRectangle(gradientBrush, rectGradient)
        gradientBrush.Dispose()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Both counts are taken again for each item, so a download or conversion started earlier
        ' in this tick counts against the items after it.
        Try
            For Each workq As Mainform.WorkqueueItem In WorkArray
                Dim intDownloads As Integer = GetNumberOfDownloads()
                Dim intConverts As Integer = GetNumberOfConversions()

                ' Allows at most two downloads at a time. A download starts only for a job that
                ' has a WebClient and has neither started nor finished.
                If Not bDoCancel And intDownloads < 2 And Not workq.IsDownLoading And Not workq.IsDownComplete Then
                    If Not workq.WorkWebClient Is Nothing Then
                        workq.IsQueueItem = False
                        workq.IsDownLoading = True
                        workq.ConvInfo.StartedAt = System.DateTime.Now
                        ' ConvInfo goes as the user state, which the progress and completion
                        ' handlers cast back.
                        workq.WorkWebClient.DownloadFileAsync(New Uri(workq.DownloadURL), workq.ConvInfo.InputFileName, workq.ConvInfo)
                    End If

                End If


                ' Allows one conversion at a time. It needs a finished download that was not
                ' cancelled and a worker that has not yet run.
                If Not bDoCancel And intConverts < 1 And workq.IsDownComplete And Not workq.IsDownCanceled And Not workq.IsConverting And Not workq.IsConvertComplete Then
                    If Not workq.WorkConverter Is Nothing Then
                        workq.IsQueueItem = False
                        workq.IsConverting = True
                        workq.ConvInfo.StartedAt = System.DateTime.Now
                        workq.WorkConverter.RunWorkerAsync(workq.ConvInfo)
                    End If
                End If

                ' A removal changes the list while it is being walked. The enumerator then throws,
                ' the outer Catch ends this tick, and the remaining items are visited on the next
                ' tick.
                Try
                    If IsTaskFinished(workq) Then
                        SyncLock WorkArray
                            WorkArray.Remove(workq)
                        End SyncLock
                    End If
                Catch
                End Try
            Next 'workq
        Catch
        Finally
            ' A cancel-all is complete only when the queue has drained. The buttons disabled by
            ' DoCancel are then re-enabled, and Download follows whether a quality list is
            ' available.
            If bDoCancel And WorkArray.Count = 0 Then
                frmStatus.btnCancel.Enabled = True
                btnDownload.Enabled = cbVidQuality.Enabled
                bDoCancel = False
                frmStatus.lvProgress.Refresh()
                If Not frmConvert Is Nothing Then
                    If Not frmConvert.IsDisposed Then
                        frmConvert.OK_Button.Enabled = True
                    End If
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether a job can leave the queue. Waiting jobs go first on a cancel-all or a
    ''' matching single cancel. A busy download or a still-waiting job stays. A job with both phases
    ''' complete is removed once its worker, if any, is idle and not cancelling.
    ''' </summary>
    Private Function IsTaskFinished(ByVal workq As Mainform.WorkqueueItem) As Boolean

        If bDoCancel And workq.IsQueueItem Then
            YoutubeDownloadUtils.SetProcessDone(workq.ConvInfo.Title, frmStatus.lvProgress)
            Return True
        End If

        ' FileToCancel is cleared after one match, so a single cancel drops only one job.
        If workq.IsQueueItem And (workq.ConvInfo.InputFileName = FileToCancel Or workq.ConvInfo.Title = FileToCancel) Then
            YoutubeDownloadUtils.SetProcessDone(workq.ConvInfo.Title, frmStatus.lvProgress)
            FileToCancel = String.Empty
            Return True
        End If

        If (workq.WorkWebClient IsNot Nothing AndAlso workq.WorkWebClient.IsBusy) Or workq.IsQueueItem Then
            Return False
        End If
        If (workq.IsDownComplete And workq.IsConvertComplete) And Not workq.WorkConverter Is Nothing Then
            If Not workq.WorkConverter.CancellationPending And Not workq.WorkConverter.IsBusy Then
                Return True
            End If
        End If

        If (workq.IsDownComplete And workq.IsConvertComplete) And workq.WorkConverter Is Nothing Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Sets the cancel-all state and locks the Download and Cancel buttons until Timer1_Tick sees
    ''' the queue empty. Running downloads and conversions notice bDoCancel in their own loops.
    ''' </summary>
    Private Sub DoCancel()
        bDoCancel = True
        btnDownload.Enabled = False
        frmStatus.btnCancel.Enabled = False
        If frmStatus.lvProgress.Items.Count > 0 Then
            frmStatus.lvProgress.EnsureVisible(0)
        End If
        If Not frmConvert Is Nothing Then
            If Not frmConvert.IsDisposed Then
                frmConvert.OK_Button.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only records the target. The progress handler, bw_DoWork and IsTaskFinished each compare it
    ''' with a job's title or input file name.
    ''' </summary>
    Private Sub DoCancelOne(ByVal CancelFileName As String)
        FileToCancel = CancelFileName
    End Sub

    Private Sub Mainform_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' On close with jobs still queued, requests a cancel-all and pumps messages for up to 2500
        ' ms, so timer ticks and Invoke calls can run and empty the queue.
        Try
            Me.Cursor = Cursors.WaitCursor
            If WorkArray.Count > 0 Then
                bDoCancel = True
                Dim started As Date = DateTime.Now
                Thread.Sleep(100)
                While Not (WorkArray.Count = 0 Or Math.Abs(DateTime.Now.Subtract(started).TotalMilliseconds) > 2500)
                    Thread.Sleep(50)
                    Application.DoEvents()
                End While
            End If

            ' The inner Catch also covers the case where the convert window was never created.
            Try
                frmStatus.Owner = Me
                frmStatus.Close()
                frmConvert.Close()
            Catch ex As Exception
            End Try

            ' A folder that no longer exists is not saved, so the previous setting is kept.
            If System.IO.Directory.Exists(tbFolder.Text) = True Then
                My.Settings("savefolder") = tbFolder.Text
            End If
            My.Settings.Save()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    Private Sub btnDownload_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click

        If System.IO.Directory.Exists(tbFolder.Text) = False Then
            tbFolder.Focus()
            MessageBox.Show("The folder you entered does not exist", "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If cbVidQuality.Text.Length = 0 Then
            cbVidQuality.Focus()
            MessageBox.Show("Please select an input quality format", "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Runs before any work is queued, so its exceptions reach the Catch below and cancel
            ' the click.
            YoutubeDownloadUtils.GetPathToFFMpeg()

            Dim doctext As String = WebBrowser1.DocumentText
            Dim InputVidFileExt As String = ".flv"

            ' Appends the time as hour, minute, second and millisecond, padded to two, two, two and
            ' three digits. For example, 14:30:51.023 gives "Title-143051023".
            Dim StrWorkFileName As String = YoutubeDownloadUtils.GetTitleFromYoutubeLink(WebBrowser1.DocumentText) & "-" & Date.Now.Hour.ToString("00") & Date.Now.Minute.ToString("00") & Date.Now.Second.ToString("00") & Date.Now.Millisecond.ToString("000")
            ' A folder ending in a backslash, such as "C:\", yields "C:\\Title…". The Replace a
            ' few lines below collapses that to a single backslash, past the first character, so a
            ' share such as "\\server\videos" keeps its leading "\\".
            Dim StrWorkFile As String = tbFolder.Text & "\" & YoutubeDownloadUtils.RemoveInvalidCharacters(StrWorkFileName)

            Dim strDownLoadLink As String = String.Empty
            ' Without this marker the page holds no stream list; its text is then shown as the
            ' message, with plus signs turned into spaces.
            If doctext.Contains("url_encoded_fmt_stream_map") Then

                doctext = YoutubeDownloadUtils.DeCodeUrl(doctext)

                Dim allurls() As String = YoutubeDownloadUtils.GetVidQualityURLs(doctext)
                For Each strTmpURL As String In allurls
                    ' Takes the first http URL with an itag for which GetLinkForQuality returns a
                    ' link for the chosen quality; InputVidFileExt is passed into that call.
                    If strTmpURL.StartsWith("http://") And strTmpURL.Contains("itag=") Then
                        strDownLoadLink = YoutubeDownloadUtils.GetLinkForQuality(cbVidQuality.Text, strTmpURL, InputVidFileExt)
                        If strDownLoadLink.Length > 1 Then
                            Exit For
                        End If
                    End If
                Next

                If strDownLoadLink.Length = 0 Then
                    cbVidQuality.Focus()
                    MessageBox.Show("No valid downloadlink found. Check the input quality format", "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else

                    ' The status window opens only once a job is actually queued.
                    frmStatus.Show()
                    frmStatus.BringToFront()

                    Dim convinfo As New Mainform.ConversionInfo
                    ' The output gets a fresh millisecond suffix and no extension, so it never
                    ' equals the input name. The extension travels in ConvertFileExt. For example,
                    ' with the millisecond at 457, "C:\V\T-143051023" becomes input
                    ' "C:\V\T-143051023.flv" and output "C:\V\T-143051023457".
                    convinfo.InputFileName = StrWorkFile.Substring(0, 1) & StrWorkFile.Substring(1).Replace("\\", "\")
                    convinfo.OutputFileName = convinfo.InputFileName & DateTime.Now.Millisecond.ToString()
                    convinfo.InputFileName = convinfo.InputFileName & InputVidFileExt
                    ' Title comes from the unfiltered name, while the file path uses the version
                    ' with invalid characters removed.
                    convinfo.Title = StrWorkFileName
                    ' With "keep same" the file keeps its download extension, and
                    ' WebClient_DownloadFileCompleted will skip conversion.
                    If "keep same" = cbConvertTo.Text Then
                        convinfo.ConvertFileExt = InputVidFileExt
                    Else
                        convinfo.ConvertFileExt = YoutubeDownloadUtils.GetFileExtensionFromXMLResource(cbConvertTo.Text, cbFormat.Text)
                    End If
                    convinfo.ConvertTo = cbConvertTo.Text
                    convinfo.Format = cbFormat.Text

                    Dim workq As New Mainform.WorkqueueItem
                    workq.ConvInfo = convinfo
                    workq.DownloadURL = strDownLoadLink
                    ' Only the WebClient is created here. Timer1_Tick starts it once fewer than
                    ' two downloads run; until then the job shows as "Queue".
                    workq.WorkWebClient = New System.Net.WebClient()
                    AddHandler workq.WorkWebClient.DownloadFileCompleted, AddressOf WebClient_DownloadFileCompleted
                    AddHandler workq.WorkWebClient.DownloadProgressChanged, AddressOf WebClient_DownloadProgressChanged
                    WorkArray.Add(workq)

                    YoutubeDownloadUtils.ReportProgress(convinfo.Title, frmStatus.lvProgress, 0, 100, "Queue", System.DateTime.Now)

                End If
            Else
                MessageBox.Show(doctext.Replace("+", Space(1)), "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If


        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(ex.Message, "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            frmStatus.Update()
            ' Gives the status window a moment to repaint the new row before the cursor is reset.
            Threading.Thread.Sleep(25)
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Raised on the UI thread, because WebClient reports back to the context that started the
    ''' download, which is the timer tick. A failed or cancelled download loses its partial file and
    ''' is finished. Otherwise the job is either finished or given a worker for Timer1_Tick to
    ''' start.
    ''' </summary>
    Private Sub WebClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

        Try
            Dim bHasError As Boolean = e.Cancelled
            Dim convinfo As Mainform.ConversionInfo = e.UserState
            If Not e.Error Is Nothing Then
                bHasError = True
                If TypeOf e.Error Is System.Net.WebException Then
                    Dim eb As System.Net.WebException = CType(e.Error, System.Net.WebException)
                    ' A cancelled request is not reported to the user; other web errors are shown.
                    If Not eb.Status = Net.WebExceptionStatus.RequestCanceled Then
                        MessageBox.Show(e.Error.Message, "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If

            If bHasError Then
                Try
                    System.IO.File.Delete(convinfo.InputFileName)
                Catch ex As Exception

                End Try

            End If

            ' The job is found by input file name, which both the download and the conversion
            ' share.
            Dim workq As Mainform.WorkqueueItem = GetWorkqueueItem(convinfo.InputFileName)
            If bHasError Then
                workq.IsConvertComplete = True
            End If
            ' IsQueueItem becomes true again, so while the job waits for the one conversion slot,
            ' a cancel-all or matching single cancel can drop it.
            If Not convinfo.ConvertTo = "keep same" And Not bHasError Then
                workq.IsQueueItem = True
                workq.WorkConverter = New System.ComponentModel.BackgroundWorker
                workq.WorkConverter.WorkerSupportsCancellation = True
                ' No RunWorkerCompleted handler is used; bw_DoWork finishes and removes the job
                ' itself through Invoke.
                AddHandler workq.WorkConverter.DoWork, AddressOf bw_DoWork
            Else
                workq.IsConvertComplete = True
            End If

            workq.IsDownLoading = False
            workq.IsDownCanceled = bHasError
            ' The phase flags are set in this order, after the conversion decision, so Timer1_Tick
            ' never sees a finished download without its converter.
            workq.IsDownComplete = True

            If workq.IsConvertComplete Then
                YoutubeDownloadUtils.SetProcessDone(convinfo.Title, frmStatus.lvProgress)
                Try
                    SyncLock WorkArray
                        WorkArray.Remove(workq)
                    End SyncLock
                Catch
                End Try
            End If



        Catch ex As Exception
            MessageBox.Show(ex.Message, "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub WebClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        ' One Static value shared by all downloads. With two running at once, their percentages
        ' interleave, and a repeated value is skipped only when it follows itself.
        Static DownloadProgressChangedLastPercentage As Integer = 0

        Try
            ' A cancel-all is applied here, on the next progress event, by cancelling the client
            ' that raised it.
            If bDoCancel Then
                Dim nWebClient As System.Net.WebClient = CType(sender, System.Net.WebClient)
                nWebClient.CancelAsync()
                Exit Sub
            End If
            If Not e.UserState Is Nothing Then
                If e.ProgressPercentage <> DownloadProgressChangedLastPercentage Then
                    Dim convinfo As Mainform.ConversionInfo = e.UserState
                    YoutubeDownloadUtils.ReportProgress(convinfo.Title, frmStatus.lvProgress, e.ProgressPercentage, 100, "Download", convinfo.StartedAt)
                    ' A single cancel is checked only when the percentage has changed.
                    If convinfo.InputFileName = FileToCancel Or convinfo.Title = FileToCancel Then
                        Dim nWebClient As System.Net.WebClient = CType(sender, System.Net.WebClient)
                        FileToCancel = String.Empty
                        nWebClient.CancelAsync()
                    End If
                End If

                DownloadProgressChangedLastPercentage = e.ProgressPercentage
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Runs ffmpeg for one job on a worker thread and reads its standard error line by line, where
    ''' ffmpeg writes its progress, until a kill, an empty line or end of stream. It then waits for
    ''' the process, deletes the output on a cancel, and removes the job through Invoke.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim bw As System.ComponentModel.BackgroundWorker = sender
        Dim convinfo As Mainform.ConversionInfo = e.Argument
        Dim strOutput As String
        Dim ffmpegProc As Process = Nothing
        Try
            ' This runs on the worker thread. The queue and the status list belong to the UI thread,
            ' so the work on them is handed to it with Invoke.
            Dim workq As Mainform.WorkqueueItem = Me.Invoke(New Func(Of Mainform.WorkqueueItem)(Function() GetWorkqueueItem(convinfo.InputFileName)))
            workq.IsConvertComplete = False
            workq.IsConverting = True
            workq.IsQueueItem = False

            Dim strPathToFFMpeg As String = YoutubeDownloadUtils.GetPathToFFMpeg()

            Dim ffmpegStartInfo As New ProcessStartInfo
            ffmpegStartInfo.FileName = strPathToFFMpeg
            ' MakeCommandLine builds the arguments from the convert target, format, both file
            ' names and the extension.
            ffmpegStartInfo.Arguments = YoutubeDownloadUtils.MakeCommandLine(convinfo.ConvertTo, convinfo.Format, convinfo.InputFileName, convinfo.OutputFileName, convinfo.ConvertFileExt)
            ffmpegStartInfo.UseShellExecute = False
            ffmpegStartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ffmpegStartInfo.RedirectStandardError = True
            ffmpegStartInfo.RedirectStandardOutput = True
            ffmpegStartInfo.CreateNoWindow = True

            ffmpegProc = New Process
            ffmpegProc.StartInfo = ffmpegStartInfo
            ffmpegProc.Start()
            Dim ffmpegOutReader As StreamReader = ffmpegProc.StandardError
            Do
                ' And binds before Or. So a cancel-all applies because the worker supports
                ' cancellation, and a matching single cancel always applies.
                If bDoCancel And bw.WorkerSupportsCancellation Or (convinfo.InputFileName = FileToCancel Or convinfo.Title = FileToCancel) Then
                    ffmpegProc.Kill()
                    e.Cancel = True
                    Exit Do
                End If

                ' ffmpeg rewrites its progress line with carriage returns, which ReadLine also
                ' treats as line ends, so each update arrives as its own line.
                strOutput = ffmpegOutReader.ReadLine
                Me.Invoke(New MethodInvoker(Sub() UpdateConversionProgress(convinfo.Title, strOutput, convinfo.StartedAt)))
                System.Windows.Forms.Application.DoEvents()
            Loop Until ffmpegProc.HasExited And strOutput = Nothing Or strOutput = ""

        Catch ex As Exception
            MessageBox.Show(ex.Message, "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Marks the row done even when the conversion failed or was cancelled.
            Me.Invoke(New MethodInvoker(Sub() YoutubeDownloadUtils.SetProcessDone(convinfo.Title, frmStatus.lvProgress)))
        End Try

        Try
            If Not ffmpegProc Is Nothing Then
                Dim started As Date = DateTime.Now
                Thread.Sleep(100)
                ' Polls up to about 5 seconds for exit, then waits up to 10 more, so that a killed
                ' or finishing ffmpeg releases the output file before it may be deleted.
                While Not (ffmpegProc.HasExited Or Math.Abs(DateTime.Now.Subtract(started).TotalMilliseconds) > 5000)
                    Thread.Sleep(100)
                End While
                ffmpegProc.WaitForExit(10000)
                ffmpegProc.Close()
                Thread.Sleep(200)
            End If

            ' A cancel-all removes the partial output of the running conversion.
            If bDoCancel And System.IO.File.Exists(convinfo.OutputFileName) Then
                System.IO.File.Delete(convinfo.OutputFileName)
            End If

            ' A single cancel removes that job's output and clears FileToCancel, so no other job
            ' matches it.
            If System.IO.File.Exists(convinfo.OutputFileName) And (convinfo.InputFileName = FileToCancel Or convinfo.Title = FileToCancel) Then
                FileToCancel = String.Empty
                System.IO.File.Delete(convinfo.OutputFileName)
            End If

            Try
                ' The flags are set and the job removed on the UI thread, where Timer1_Tick walks the
                ' same list and new jobs are added to it.
                Me.Invoke(New MethodInvoker(Sub()
                                                Dim workq As Mainform.WorkqueueItem = GetWorkqueueItem(convinfo.InputFileName)
                                                workq.IsConvertComplete = True
                                                workq.IsConverting = False
                                                WorkArray.Remove(workq)
                                            End Sub))
            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Progress counts hundredths of a second. Both the total and the current value are built the
    ''' same way, and their ratio drives the bar. The values are Static, which works because only
    ''' one conversion runs at a time.
    ''' </summary>
    Private Sub UpdateConversionProgress(ByVal YTtitle As String, ByVal FFMpegOutput As String, ByVal StartedAt As Date)

        ' The total starts at 100 so the progress has a non-zero total before the duration line
        ' arrives.
        Static ReportConversionTotalTime As Integer = 100
        Static ReportLastPercentage As Integer = 0

        Try

            If FFMpegOutput.Contains("Duration:") Then
                ' Splitting "  Duration: 00:03:25.40, start…" on spaces and commas gives "", "",
                ' "Duration:", then the time at index 3. "00:03:25.40" is 205.4 seconds, so the
                ' total is 20540.
                Dim analyse() As String = FFMpegOutput.Split(New Char() {" "c, ","c})
                Dim strDuration As String = analyse(3)
                ReportConversionTotalTime = Convert.ToInt32(TimeSpan.Parse(strDuration, Globalization.CultureInfo.InvariantCulture).TotalMilliseconds / 10)

                YoutubeDownloadUtils.ReportProgress(YTtitle, frmStatus.lvProgress, 1, ReportConversionTotalTime, "Conversion", StartedAt)
            End If

            If FFMpegOutput.Contains("frame=") Or FFMpegOutput.Contains("time=") Then
                ' Splitting "frame=  123 fps= 45 q=2.0 size=  1024kB time=00:00:05.12 bitrate=…"
                ' on "=" puts "00:00:05.12 bitrate" at index 5. That gives 512, or about 2% of
                ' 20540. Lines without "frame=" start at "size=", so the time is at index 2.
                Dim analyse() As String = FFMpegOutput.Split(New Char() {"="c})
                Dim strTimeSofar As String = Space(1)
                If FFMpegOutput.Contains("time=") Then
                    strTimeSofar = analyse(2)
                End If
                If FFMpegOutput.Contains("frame=") Then
                    strTimeSofar = analyse(5)
                End If

                strTimeSofar = strTimeSofar.Replace(" bitrate", "")

                Static intReportSofar As Integer
                ' Min caps the value at the total, so the bar never passes full when the reported
                ' time runs past the stated duration.
                intReportSofar = Math.Min(ReportConversionTotalTime, Convert.ToInt32(TimeSpan.Parse(strTimeSofar, Globalization.CultureInfo.InvariantCulture).TotalMilliseconds / 10))
                ' Only a changed value is reported, which skips repeated lines at the same
                ' timestamp.
                If intReportSofar <> ReportLastPercentage Then
                    YoutubeDownloadUtils.ReportProgress(YTtitle, frmStatus.lvProgress, intReportSofar, ReportConversionTotalTime, "Conversion", StartedAt)
                End If
                ReportLastPercentage = intReportSofar
            End If

        Catch
            'Ignore
        End Try
    End Sub

    ''' <summary>
    ''' Matches on either file name, so callers can pass the input or the output name.
    ''' </summary>
    Private Function GetWorkqueueItem(ByVal strFilename As String) As Mainform.WorkqueueItem
        Dim item As Mainform.WorkqueueItem = Nothing
        For Each item In WorkArray
            If item.ConvInfo.InputFileName = strFilename Or item.ConvInfo.OutputFileName = strFilename Then
                Return item
            End If
        Next
        Return item
    End Function

    ''' <summary>
    ''' Late-bound over Object, so every list entry must expose these flags; only WorkqueueItem
    ''' instances are added.
    ''' </summary>
    Private Function GetNumberOfDownloads() As Integer
        Dim intDownLoads As Integer = 0
        For Each item As Object In WorkArray
            ' A download counts while it is running and not yet complete; these are the two slots
            ' Timer1_Tick allows.
            If item.IsDownLoading = True And item.IsDownComplete = False Then
                intDownLoads += 1
            End If
        Next
        Return intDownLoads
    End Function

    Private Function GetNumberOfConversions() As Integer
        Dim intConverts As Integer = 0
        For Each item As Object In WorkArray
            ' A conversion counts while it runs. bw_DoWork clears IsConverting and sets
            ' IsConvertComplete together through Invoke.
            If item.IsConverting = True And item.IsConvertComplete = False Then
                intConverts += 1
            End If
        Next
        Return intConverts
    End Function
    Private Sub btnFolder_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolder.Click
        Dim dlgFolder As New FolderBrowserDialog
        dlgFolder.Description = "Select the folder to store the downloaded media files"
        ' The dialog starts at the saved folder, and the choice is saved at once rather than at
        ' close.
        dlgFolder.SelectedPath = My.Settings("savefolder")
        dlgFolder.ShowNewFolderButton = True
        Dim result As DialogResult = dlgFolder.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            tbFolder.Text = dlgFolder.SelectedPath
            My.Settings("savefolder") = tbFolder.Text
            My.Settings.Save()
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnback.Click
        If WebBrowser1.CanGoBack Then
            WebBrowser1.GoBack()
        End If

    End Sub

    Private Sub btnForward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnforward.Click
        If WebBrowser1.CanGoForward Then
            WebBrowser1.GoForward()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the Back button and menu item in step with the browser history.
    ''' </summary>
    Private Sub WebBrowser1_CanGoBackChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.CanGoBackChanged
        If WebBrowser1.CanGoBack Then
            btnback.Enabled = True
            BackToolStripMenuItem.Enabled = True
        Else
            btnback.Enabled = False
            BackToolStripMenuItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Keeps the Forward button and menu item in step with the browser history.
    ''' </summary>
    Private Sub WebBrowser1_CanGoForwardChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.CanGoForwardChanged
        If WebBrowser1.CanGoForward Then
            btnforward.Enabled = True
            ForwardToolStripMenuItem.Enabled = True
        Else
            btnforward.Enabled = False
            ForwardToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub BackToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackToolStripMenuItem.Click
        If WebBrowser1.CanGoBack Then
            WebBrowser1.GoBack()
        End If
    End Sub

    Private Sub ForwardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForwardToolStripMenuItem.Click
        If WebBrowser1.CanGoForward Then
            WebBrowser1.GoForward()
        End If
    End Sub
    Private Sub ToYouTubeURLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToYouTubeURLToolStripMenuItem.Click
        ' The dialog raises BrowseToURL with the typed address, and that address loads in the
        ' embedded browser.
        Dim frm As New YouTubeUrl
        AddHandler frm.BrowseToURL, AddressOf BrowseToURL
        frm.ShowDialog()
    End Sub

    Private Sub BrowseToURL(ByVal BrowseURL As String)
        Try
            Me.Cursor = Cursors.WaitCursor
            WebBrowser1.Navigate(BrowseURL)
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            MessageBox.Show(ex.Message, "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' DocumentCompleted is also raised for frames; only the top-level page, whose URL equals
        ' the browser's, rebuilds the quality list.
        If e.Url.AbsoluteUri = WebBrowser1.Url.AbsoluteUri Then
            Me.Text = WebBrowser1.DocumentTitle

            ' Saves the current choice before the list is cleared, so it can be picked again if
            ' the new page offers it.
            If cbVidQuality.Items.Count > 0 Then
                If cbVidQuality.Text.Length > 0 Then
                    SelectedInputVidQualityText = cbVidQuality.Text
                End If
            End If

            cbVidQuality.Items.Clear()
            cbVidQuality.Enabled = False
            btnDownload.Enabled = False
            btnDownload.ToolTipText = Nothing

            ' Requires the closing tag so that a partly loaded page does not build a short quality
            ' list.
            If WebBrowser1.DocumentText.Contains("url_encoded_fmt_stream_map") And WebBrowser1.DocumentText.Contains("</html>") Then
                Dim strUrlLine As String = YoutubeDownloadUtils.DeCodeUrl(WebBrowser1.DocumentText)

                Dim allurls() As String = YoutubeDownloadUtils.GetVidQualityURLs(strUrlLine)
                For Each strTmpURL As String In allurls
                    If strTmpURL.StartsWith("http://") And strTmpURL.Contains("itag=") Then
                        ' HandleItag adds to cbVidQuality the quality for each qualifying URL.
                        YoutubeDownloadUtils.HandleItag(cbVidQuality, strTmpURL)
                    End If
                Next 'strTmpURL

            End If


            ' Download stays disabled unless the page offered at least one quality.
            If cbVidQuality.Items.Count > 0 Then
                cbVidQuality.Enabled = True
                btnDownload.Enabled = True
                btnDownload.ToolTipText = "Download this video"
                If cbVidQuality.Items.Contains(SelectedInputVidQualityText) Then
                    cbVidQuality.Text = SelectedInputVidQualityText
                Else
                    cbVidQuality.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    Private Sub cbConvertTo_SelectedIndexChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbConvertTo.SelectedIndexChanged
        ' Refills cbFormat for the new target. A target with no formats gets a single "keep same"
        ' entry, so cbFormat always has a selection.
        If cbConvertTo.Items.Count > 0 Then
            YoutubeDownloadUtils.LoadFormatsFromXMLResource(cbFormat, cbConvertTo.Text)
        End If
        If cbFormat.Items.Count = 0 Then
            cbFormat.Items.Add("keep same")
            cbFormat.Text = "keep same"
        Else
            cbFormat.SelectedIndex = 0
        End If
    End Sub

    Private Sub ConvertToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToolStripMenuItem.Click
        ' Reuses the open window. The handler is attached only when a new instance is made, so one
        ' request never queues twice.
        If frmConvert Is Nothing OrElse frmConvert.IsDisposed Then
            frmConvert = New Converter
            AddHandler frmConvert.QueueConvert, AddressOf QueueConvert
        End If
        frmConvert.Show()
        frmConvert.BringToFront()

    End Sub

    ''' <summary>
    ''' Queues a conversion of an existing file. The job starts with IsDownComplete set and no
    ''' WebClient, so Timer1_Tick sends it straight to the conversion slot. For example, output
    ''' "C:\V\clip" with target "X" and format "Y" gets the title "C:\V\clip-X Y".
    ''' </summary>
    Private Sub QueueConvert(ByVal Inputfile As String, ByVal Outputfile As String, ByVal ConvertTo As String, ByVal Format As String, ByVal FileExt As String)
        Dim convinfo As New Mainform.ConversionInfo
        convinfo.InputFileName = Inputfile
        convinfo.OutputFileName = Outputfile
        convinfo.Title = Outputfile & "-" & ConvertTo & " " & Format
        convinfo.ConvertFileExt = FileExt
        convinfo.ConvertTo = ConvertTo
        convinfo.Format = Format

        Dim workq As New Mainform.WorkqueueItem
        workq.ConvInfo = convinfo
        workq.IsDownComplete = True
        ' Waiting jobs can be dropped by a cancel-all or a matching single cancel before their
        ' conversion starts.
        workq.IsQueueItem = True
        YoutubeDownloadUtils.ReportProgress(convinfo.Title, frmStatus.lvProgress, 0, 100, "Queue", System.DateTime.Now)
        workq.WorkConverter = New System.ComponentModel.BackgroundWorker
        workq.WorkConverter.WorkerSupportsCancellation = True
        AddHandler workq.WorkConverter.DoWork, AddressOf bw_DoWork
        WorkArray.Add(workq)

        frmStatus.Show()
        frmStatus.BringToFront()
        frmStatus.Update()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim aboutprogram As New AboutBox1
        aboutprogram.ShowDialog()
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        System.Diagnostics.Process.Start("xdg-open", "http://www.mediasaver.example/help-screenshots.html")
    End Sub


    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        CheckForUpdate(False)
    End Sub

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Timer2 fires once: it is stopped before the silent update check runs.
        Timer2.Enabled = False
        Timer2.Stop()
        CheckForUpdate(True)
    End Sub

    ''' <summary>
    ''' Checks the published version text against this build. A silent check shows no "no new
    ''' version" message and no errors, but it still offers the download page when a newer version
    ''' is found.
    ''' </summary>
    Private Sub CheckForUpdate(ByVal IsSilent As Boolean)
        Dim objWebClient As New System.Net.WebClient()
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The parts are joined with no separators, so version 1.2.3 gives "123". The check
            ' only asks whether that text appears anywhere in the downloaded version text.
            Dim strMyVersion As String = My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Build
            Dim strOnlineVersion As String = objWebClient.DownloadString("http://www.mediasaver.example/version.txt")

            If strOnlineVersion.Contains(strMyVersion) = False Then
                Dim strmsg As String = "A new version is available. Do you want to go to the download page?"
                If MessageBox.Show(strmsg, "YouTube downloader", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    System.Diagnostics.Process.Start("xdg-open", "http://www.mediasaver.example/get-latest.html")
                End If
            Else
                If IsSilent = False Then
                    MessageBox.Show("There is no new version available", "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            If IsSilent = False Then
                MessageBox.Show(ex.Message, "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Finally
            Me.Cursor = Cursors.Arrow
            objWebClient.Dispose()
        End Try
    End Sub
    Private Sub TipsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TipsToolStripMenuItem.Click
        System.Diagnostics.Process.Start("xdg-open", "http://www.mediasaver.example/help-tips.html")
    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        MessageBox.Show(YoutubeDownloadUtils.GetDisclaimer(), "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        Dim frm As New OptionsForm
        AddHandler frm.OptionsChanged, AddressOf OptionsChanged
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The combo boxes are set from the reloaded settings. Setting the convert target first refills
    ''' the format list before the format is matched.
    ''' </summary>
    Private Sub OptionsChanged(ByVal ConvertTo As String, ByVal Format As String, ByVal AutoThread As Boolean, ByVal Threads As Integer)
        Try
            My.Settings.Reload()
            cbConvertTo.Text = My.Settings("convertto")
            cbFormat.Text = My.Settings("format")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

End Class

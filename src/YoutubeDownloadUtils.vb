''' <summary>
''' Serves a downloader UI: reads conversion presets from an embedded XML resource to fill combo
''' boxes and to build an ffmpeg argument string, splits a page's stream map into decoded links, and
''' maps itag values to quality labels and file extensions. It also keeps one ListView row per file
''' name for progress, and extracts and sanitises the page title used in output names. Each XML call
''' parses the resource afresh, so nothing is cached between calls. Rows and progress bars are
''' matched only by file-name text, and the quality label strings in HandleItag must equal those
''' tested in GetLinkForQuality for a chosen label to resolve to a link.
''' </summary>
Module YoutubeDownloadUtils

    ''' <summary>
    ''' Builds the full argument string and also rewrites the caller's OutPutFile. For example,
    ''' OutPutFile "clip", Format "a.b" and FileExt ".x" turn OutPutFile into "clip-ab.x", because
    ''' the period is stripped. Calling twice with the same variable appends the suffix twice.
    ''' </summary>
    Public Function MakeCommandLine(ByVal ConvertTo As String, ByVal Format As String, ByVal InputFile As String, ByRef OutPutFile As String, ByVal FileExt As String) As String
        ' When no preset row matches, this is a single space, so the result still carries the
        ' input, the threads option and the output.
        Dim cmdline As String = LoadParametersFromXMLResource(ConvertTo, Format)
        ' Reload re-reads the stored settings and drops unsaved in-memory changes, so the thread
        ' options below are the saved ones.
        My.Settings.Reload()
        If My.Settings("autothread") = True Then
            cmdline = cmdline & Space(1) & "-threads auto" & Space(1)
        Else
            cmdline = cmdline & Space(1) & "-threads" & Space(1) & My.Settings("threads") & Space(1)
        End If
        ' Format is passed ByVal here, so the ByRef sanitiser changes only this local copy and not
        ' the caller's format text.
        OutPutFile = OutPutFile & "-" & RemoveInvalidCharacters(Format) & FileExt
        ' Both paths are wrapped in double quotes so that paths containing spaces stay single
        ' arguments.
        MakeCommandLine = "-i " & Chr(34) & InputFile & Chr(34) & Space(1) & cmdline & Space(1) & Chr(34) & OutPutFile & Chr(34)
    End Function


    ''' <summary>
    ''' Each child of a "formats" element is treated as a row: child 0 holds the format name, 1 the
    ''' parameters, 2 the extension and 3 the category. The first row matching both the category and
    ''' the format name wins. A row with fewer than four children gives Nothing from Item and throws
    ''' on InnerText.
    ''' </summary>
    Private Function LoadParametersFromXMLResource(ByVal ConvertTo As String, ByVal Format As String) As String
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument

        xmlDoc.LoadXml(My.Resources.YTDownoaderFFMPEG)
        Dim FormatList As System.Xml.XmlNodeList = xmlDoc.GetElementsByTagName("formats")
        For Each myElement As Xml.XmlElement In FormatList
            Dim formatlist2 As System.Xml.XmlNodeList = myElement.ChildNodes
            For Each FormatRow In formatlist2
                ' FormatRow is untyped, so these member calls are late-bound. And evaluates both
                ' comparisons even when the first already fails.
                If ConvertTo = FormatRow.ChildNodes.Item(3).InnerText And Format = FormatRow.ChildNodes.Item(0).InnerText Then
                    Return FormatRow.ChildNodes.Item(1).InnerText
                End If
            Next
        Next
        Return Space(1)
    End Function

    ''' <summary>
    ''' Clears the box, then lists each distinct category (child 3) once, in the order its first row
    ''' appears in the resource.
    ''' </summary>
    Public Sub LoadConvertToFromXMLResource(ByRef pComboBox As ToolStripComboBox)
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
        Dim objText As String

        pComboBox.Items.Clear()
        xmlDoc.LoadXml(My.Resources.YTDownoaderFFMPEG)
        Dim FormatList As System.Xml.XmlNodeList = xmlDoc.GetElementsByTagName("formats")
        For Each myElement As Xml.XmlElement In FormatList
            Dim formatlist2 As System.Xml.XmlNodeList = myElement.ChildNodes
            For Each FormatRow In formatlist2
                objText = FormatRow.ChildNodes.Item(3).InnerText
                ' Many rows share a category, so later repeats are skipped to keep each one listed
                ' once.
                If pComboBox.Items.Contains(objText) = False Then
                    pComboBox.Items.Add(objText)
                End If
            Next
        Next
    End Sub

    'Loads form field from XML
    Public Sub LoadFormatsFromXMLResource(ByRef pComboBox As ToolStripComboBox, ByVal ConvertTo As String)
        ' Lists the format names (child 0) of the rows whose category equals ConvertTo. The box
        ' ends up empty when no row matches.
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
        Dim objText As String

        pComboBox.Items.Clear()
        xmlDoc.LoadXml(My.Resources.YTDownoaderFFMPEG)
        Dim FormatList As System.Xml.XmlNodeList = xmlDoc.GetElementsByTagName("formats")
        For Each myElement As Xml.XmlElement In FormatList
            Dim formatlist2 As System.Xml.XmlNodeList = myElement.ChildNodes
            For Each FormatRow In formatlist2
                objText = FormatRow.ChildNodes.Item(0).InnerText
                If ConvertTo = FormatRow.ChildNodes.Item(3).InnerText Then
                    If pComboBox.Items.Contains(objText) = False Then
                        pComboBox.Items.Add(objText)
                    End If
                End If
            Next
        Next
    End Sub

    'Updates Progress bar
    Public Sub ReportProgress(ByVal strFileName As String, ByRef pListView As ListView, _
                              ByVal ProgressValue As Integer, ByVal ProgressMax As Integer, ByVal strType As String, ByVal StartedAt As Date)

        ' Stays empty until a percentage above zero allows an estimate.
        Dim TimeLeft As String = String.Empty
        Try
            ' VB division yields a Double, so 1 of 3 gives 33.33 and shows "33%". A ProgressMax of
            ' zero yields Infinity or NaN, Convert.ToInt32 then throws, and the catch below makes
            ' the whole call do nothing.
            Dim Pct As String = Convert.ToInt32((ProgressValue / ProgressMax * 100)).ToString() & "%"
            Dim ProgressPercent As Integer = (ProgressValue / ProgressMax * 100)

            ' Small fractions round to 0; for example, 0.4% skips the estimate because elapsed
            ' time divided by a near-zero fraction is meaningless.
            If ProgressPercent > 0 Then
                ' Remaining time is elapsed time divided by the fraction done, minus elapsed time.
                ' For example, 30 s at 25% gives 120 s total, 90 s left, shown as "00h:01m:30s".
                Dim elapsedTime As TimeSpan = Date.Now.Subtract(StartedAt)
                'Calculate Elapsed Time
                Dim secondsToCompletion As Double = (elapsedTime.TotalSeconds / (Convert.ToDouble(ProgressValue) / Convert.ToDouble(ProgressMax)))
                'Calculate Time Left
                secondsToCompletion = secondsToCompletion - elapsedTime.TotalSeconds
                ' Adding then subtracting StartedAt turns the seconds back into a TimeSpan. Only
                ' its hours component, 0 to 23, is shown, so whole days are not displayed.
                Dim dateAndTime As DateTime = StartedAt.AddSeconds(secondsToCompletion)
                Dim dayDifference As TimeSpan = dateAndTime.Subtract(StartedAt)
                TimeLeft = dayDifference.Hours.ToString("00") & "h:" & dayDifference.Minutes.ToString("00") & "m:" & dayDifference.Seconds.ToString("00") & "s"
            End If
            ' Only a row whose text is exactly strFileName is taken, so a name that is a prefix of
            ' another name never matches that other row.
            Dim oProgressItem As ListViewItem = pListView.Items.Cast(Of ListViewItem).FirstOrDefault(Function(item) item.Text = strFileName)
            If Not (oProgressItem Is Nothing) Then
                ' A "Queue" report leaves an existing row untouched; it only matters for creating
                ' the row below.
                If (strType <> "Queue") Then
                    ' Sub-items 1 to 3 must exist; rows created by this method always have them.
                    oProgressItem.SubItems(1).Text = Pct
                    ' The numeric percent is kept beside its text so it can be read without
                    ' parsing "%".
                    oProgressItem.SubItems(1).Tag = ProgressPercent
                    oProgressItem.SubItems(2).Text = TimeLeft
                    oProgressItem.SubItems(3).Text = strType
                    Dim r As Rectangle = pListView.TopItem.Bounds
                    r.Height = pListView.Size.Height
                End If
            End If
            ' The first report for a name only creates the row, with empty percent and time and
            ' the type in column 3. That call's progress values are not shown until the next
            ' report.
            If (oProgressItem Is Nothing) Then
                oProgressItem = New ListViewItem
                oProgressItem.Text = strFileName
                oProgressItem.SubItems.Add(String.Empty)
                oProgressItem.SubItems.Add(String.Empty)
                oProgressItem.SubItems.Add(strType)
                oProgressItem = pListView.Items.Add(oProgressItem)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates a hidden 0 to 100 bar, matching the percent scale of ReportProgress, inside the list
    ''' view. An out-of-range row index throws to the caller.
    ''' </summary>
    Public Function ListView_AddProgressBar(ByRef pListView As ListView, _
                                            ByVal ListViewItemIndex As Integer, _
                                            ByVal ColumnIndex As Integer) As ProgressBar
        Dim oProgressBar As New ProgressBar
        oProgressBar.Parent = pListView
        oProgressBar.Visible = False
        oProgressBar.Minimum = 0
        oProgressBar.Maximum = 100
        ' Naming the bar after the row text is what lets SetProcessDone find it again by file
        ' name.
        oProgressBar.Name = pListView.Items.Item(ListViewItemIndex).Text

        Return oProgressBar
    End Function

    Public Sub SetProcessDone(ByVal strFileName As String, ByRef pListView As ListView)
        ' the progress bar has done its job, let's remove it
        Try
            ' Passing False searches only the list view's direct child controls by Name.
            For Each pControl As System.Windows.Forms.Control In pListView.Controls.Find(strFileName, False)
                If Not (pControl Is Nothing) Then
                    If (TypeOf (pControl) Is ProgressBar AndAlso _
                        pControl.Name = strFileName) Then
                        pListView.Controls.Remove(pControl)
                        ' Only the first matching bar is removed, even if several share the name.
                        Exit For
                    End If
                End If
            Next
            ' The row is removed after its bar, found by its exact text. Any exception in either
            ' step is swallowed.
            Dim pLVI As ListViewItem = pListView.Items.Cast(Of ListViewItem).FirstOrDefault(Function(item) item.Text = strFileName)
            If pLVI IsNot Nothing Then
                pListView.Items.Remove(pLVI)
            End If
        Catch ex As Exception
        End Try
    End Sub

    'Loads form field from XML
    Public Function GetFileExtensionFromXMLResource(ByVal ConvertTo, ByVal OutputFormat) As String
        ' Returns the extension text (child 2) of the first row matching both the category and the
        ' format name, or ".mp4" when no row matches. The parameters are untyped, so these
        ' comparisons are late-bound.
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument

        xmlDoc.LoadXml(My.Resources.YTDownoaderFFMPEG)
        Dim FormatList As System.Xml.XmlNodeList = xmlDoc.GetElementsByTagName("formats")
        For Each myElement As Xml.XmlElement In FormatList
            Dim formatlist2 As System.Xml.XmlNodeList = myElement.ChildNodes
            For Each FormatRow In formatlist2
                If ConvertTo = FormatRow.ChildNodes.Item(3).InnerText And OutputFormat = FormatRow.ChildNodes.Item(0).InnerText Then
                    Return FormatRow.ChildNodes.Item(2).InnerText
                End If
            Next
        Next
        'Fail safe
        Return ".mp4"
    End Function

    ''' <summary>
    ''' Handles two page layouts, a JSON-style quoted key or a form-encoded key, and returns the
    ''' pieces between separators after decoding. The first piece is usually the text before the
    ''' first "url=", not a link. If neither key occurs, the two-element separator array itself is
    ''' returned, and neither element contains an itag.
    ''' </summary>
    Public Function GetVidQualityURLs(ByVal YTcontent As String) As String()
        Dim stream_map() As String = {"url=", "url="}
        If YTcontent.Contains("""url_encoded_fmt_stream_map""") Then
            stream_map = {"url=", "\u0"}
            ' Everything before the key is dropped, so earlier "url=" occurrences on the page are
            ' not split out.
            YTcontent = YTcontent.Substring(YTcontent.IndexOf("""url_encoded_fmt_stream_map"""))
            Dim videos() As String = YTcontent.Split(stream_map, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 0 To videos.Length - 1
                videos(i) = DeCodeUrl(videos(i))
            Next
            Return videos
        ElseIf YTcontent.Contains("url_encoded_fmt_stream_map=") Then
            stream_map = {"url=", "url="}
            ' RemoveEmptyEntries drops the empty pieces produced when separators are adjacent or
            ' at the ends.
            Dim videos() As String = YTcontent.Split(stream_map, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 0 To videos.Length - 1
                videos(i) = DeCodeUrl(videos(i))
                ' Runs after decoding, so an encoded "%26fallback_host" is also cut off here.
                If videos(i).Contains("&fallback_host") Then
                    videos(i) = videos(i).Substring(0, videos(i).IndexOf("&fallback_host"))
                End If
            Next
            Return videos
        End If
        Return stream_map
    End Function

    ''' <summary>
    ''' Decodes only this fixed set of escapes, in this order; others such as "%20" stay as they
    ''' are. Because "%25" is replaced before "%3A" and "%2F", "%253A" becomes "%3A" and then ":",
    ''' so it is decoded twice.
    ''' </summary>
    Public Function DeCodeUrl(ByVal YTcontent As String) As String
        YTcontent = YTcontent.Replace("%3F", "?")
        YTcontent = YTcontent.Replace("%3D", "=")
        YTcontent = YTcontent.Replace("%26", "&")
        YTcontent = YTcontent.Replace("%25", "%")
        YTcontent = YTcontent.Replace("%2C", ",")
        YTcontent = YTcontent.Replace("%25", "%")
        YTcontent = YTcontent.Replace("%3A", ":")
        YTcontent = YTcontent.Replace("%2F", "/")
        Return YTcontent
    End Function

    ''' <summary>
    ''' Writes the embedded executable next to the application on first use and reuses any existing
    ''' file there unchanged. A failed write, for example in a read-only folder, throws to the
    ''' caller.
    ''' </summary>
    Public Function GetPathToFFMpeg() As String
        Dim localApp As String = My.Application.Info.DirectoryPath & "\ffmpeg.exe"
        If IO.File.Exists(localApp) = False Then
            System.IO.File.WriteAllBytes(localApp, My.Resources.ffmpeg)
        End If
        Return localApp
    End Function

    ''' <summary>
    ''' Adds the quality label for each itag found in the link, skipping labels already listed, so
    ''' repeated calls across all links build one distinct list. Contains tests substrings, so
    ''' "itag=5" also passes for any itag value that begins with 5.
    ''' </summary>
    Public Sub HandleItag(ByRef pComboBox As ToolStripComboBox, ByVal YtUrl As String)
        If YtUrl.Contains("itag=38") And pComboBox.Items.Contains("MP4 HighRes (> 1080p)") = False Then
            pComboBox.Items.Add("MP4 HighRes (> 1080p)")
        End If
        If YtUrl.Contains("itag=85") And pComboBox.Items.Contains("MP4 HD 1080p Stereo 3D") = False Then
            pComboBox.Items.Add("MP4 HD 1080p Stereo 3D")
        End If
        If YtUrl.Contains("itag=37") And pComboBox.Items.Contains("MP4 HD 1080p") = False Then
            pComboBox.Items.Add("MP4 HD 1080p")
        End If
        If YtUrl.Contains("itag=84") And pComboBox.Items.Contains("HD 720p Stereo 3D") = False Then
            pComboBox.Items.Add("HD 720p Stereo 3D")
        End If
        If YtUrl.Contains("itag=22") And pComboBox.Items.Contains("MP4 HD 720p") = False Then
            pComboBox.Items.Add("MP4 HD 720p")
        End If
        If YtUrl.Contains("itag=83") And pComboBox.Items.Contains("MP4 Large 480p Stereo 3D") = False Then
            pComboBox.Items.Add("MP4 Large 480p Stereo 3D")
        End If
        If YtUrl.Contains("itag=82") And pComboBox.Items.Contains("MP4 Medium 360p Stereo 3D") = False Then
            pComboBox.Items.Add("MP4 Medium 360p Stereo 3D")
        End If
        If YtUrl.Contains("itag=18") And pComboBox.Items.Contains("MP4 Medium 360p") = False Then
            pComboBox.Items.Add("MP4 Medium 360p")
        End If
        If YtUrl.Contains("itag=102") And pComboBox.Items.Contains("WebM HD 720p Stereo 3D") = False Then
            pComboBox.Items.Add("WebM HD 720p Stereo 3D")
        End If
        If YtUrl.Contains("itag=45") And pComboBox.Items.Contains("WebM HD 720p") = False Then
            pComboBox.Items.Add("WebM HD 720p")
        End If
        If YtUrl.Contains("itag=101") And pComboBox.Items.Contains("WebM Large 480p Stereo 3D") = False Then
            pComboBox.Items.Add("WebM Large 480p Stereo 3D")
        End If
        If YtUrl.Contains("itag=44") And pComboBox.Items.Contains("WebM Large 480p") = False Then
            pComboBox.Items.Add("WebM Large 480p")
        End If
        If YtUrl.Contains("itag=100") And pComboBox.Items.Contains("WebM Medium 360p Stereo 3D") = False Then
            pComboBox.Items.Add("WebM Medium 360p Stereo 3D")
        End If
        If YtUrl.Contains("itag=43") And pComboBox.Items.Contains("WebM Medium 360p") = False Then
            pComboBox.Items.Add("WebM Medium 360p")
        End If
        If YtUrl.Contains("itag=35") And pComboBox.Items.Contains("FLV Large 480p") = False Then
            pComboBox.Items.Add("FLV Large 480p")
        End If
        If YtUrl.Contains("itag=34") And pComboBox.Items.Contains("FLV Medium 360p") = False Then
            pComboBox.Items.Add("FLV Medium 360p")
        End If
        If YtUrl.Contains("itag=5") And pComboBox.Items.Contains("FLV Small 240p") = False Then
            pComboBox.Items.Add("FLV Small 240p")
        End If
        If YtUrl.Contains("itag=36") And pComboBox.Items.Contains("3GP Small(smartphones)") = False Then
            pComboBox.Items.Add("3GP Small(smartphones)")
        End If
    End Sub

    ''' <summary>
    ''' Returns the link only when it carries the itag belonging to the chosen label, otherwise an
    ''' empty string. vidType is reset before each group, so on a match it holds that group's
    ''' extension; for example, "WebM HD 720p" with itag=45 gives ".webm". On no match it is left as
    ''' ".3gp".
    ''' </summary>
    Public Function GetLinkForQuality(ByVal VidQualityText As String, ByVal YtUrl As String, ByRef vidType As String) As String
        vidType = ".mp4"
        'MP4
        If YtUrl.Contains("itag=38") And VidQualityText = "MP4 HighRes (> 1080p)" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=85") And VidQualityText = "MP4 HD 1080p Stereo 3D" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=37") And VidQualityText = "MP4 HD 1080p" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=84") And VidQualityText = "HD 720p Stereo 3D" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=22") And VidQualityText = "MP4 HD 720p" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=83") And VidQualityText = "MP4 Large 480p Stereo 3D" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=82") And VidQualityText = "MP4 Medium 360p Stereo 3D" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=18") And VidQualityText = "MP4 Medium 360p" Then
            Return YtUrl
        End If
        'webm
        vidType = ".webm"
        If YtUrl.Contains("itag=102") And VidQualityText = "WebM HD 720p Stereo 3D" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=45") And VidQualityText = "WebM HD 720p" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=101") And VidQualityText = "WebM Large 480p Stereo 3D" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=44") And VidQualityText = "WebM Large 480p" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=100") And VidQualityText = "WebM Medium 360p Stereo 3D" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=43") And VidQualityText = "WebM Medium 360p" Then
            Return YtUrl
        End If
        'flv
        vidType = ".flv"
        If YtUrl.Contains("itag=35") And VidQualityText = "FLV Large 480p" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=34") And VidQualityText = "FLV Medium 360p" Then
            Return YtUrl
        End If
        If YtUrl.Contains("itag=5") And VidQualityText = "FLV Small 240p" Then
            Return YtUrl
        End If
        '3gp
        vidType = ".3gp"
        If YtUrl.Contains("itag=36") And VidQualityText = "3GP Small(smartphones)" Then
            Return YtUrl
        End If
        Return String.Empty
    End Function

    'Extracts the title of the document from the HTML source  
    Public Function GetTitleFromYoutubeLink(ByVal strHTMLDocument As String) As String
        ' The title is taken from the last title meta tag on the page.
        Try
            Dim start As Integer
            Dim [end] As Integer
            Dim length As Integer

            ' 28 is the length of the searched tag text, so start lands on the first character of
            ' the title. A page without the tag yields the fixed fallback text below.
            start = strHTMLDocument.LastIndexOf("<meta name=""title"" content=""")
            If start < 0 Then Return "Could not extract title"
            start += 28
            ' If no closing quote-bracket follows, end is -1, the length turns negative, Substring
            ' throws and the catch returns the fallback text.
            [end] = strHTMLDocument.IndexOf("""" + ">", start)
            length = [end] - start
            Return strHTMLDocument.Substring(start, length)
        Catch ex As Exception
            Return "Could not extract title"
        End Try
    End Function

    ''' <summary>
    ''' Strips each listed character and returns the result. Because the parameter is ByRef, a
    ''' variable passed in is changed as well. For example, "Part 1: A.B?" becomes "Part 1 AB".
    ''' </summary>
    Public Function RemoveInvalidCharacters(ByRef videotitle As String) As String
        If videotitle.Contains("â™¥") = True Then
            videotitle = videotitle.Replace("â™¥", "")
        End If
        ' "&amp" is removed before ";", so an encoded ampersand in the page title vanishes
        ' entirely.
        If videotitle.Contains("&amp") = True Then
            videotitle = videotitle.Replace("&amp", "")
        End If
        If videotitle.Contains(":") = True Then
            videotitle = videotitle.Replace(":", "")
        End If
        If videotitle.Contains(";") = True Then
            videotitle = videotitle.Replace(";", "")
        End If
        If videotitle.Contains("+") = True Then
            videotitle = videotitle.Replace("+", "")
        End If
        If videotitle.Contains("=") = True Then
            videotitle = videotitle.Replace("=", "")
        End If
        If videotitle.Contains("'") = True Then
            videotitle = videotitle.Replace("'", "")
        End If
        If videotitle.Contains("[") = True Then
            videotitle = videotitle.Replace("[", "")
        End If
        If videotitle.Contains("]") = True Then
            videotitle = videotitle.Replace("]", "")
        End If
        If videotitle.Contains("{") = True Then
            videotitle = videotitle.Replace("{", "")
        End If
        If videotitle.Contains("}") = True Then
            videotitle = videotitle.Replace("}", "")
        End If
        If videotitle.Contains("*") = True Then
            videotitle = videotitle.Replace("*", "")
        End If
        If videotitle.Contains("?") = True Then
            videotitle = videotitle.Replace("?", "")
        End If
        If videotitle.Contains("<") = True Then
            videotitle = videotitle.Replace("<", "")
        End If
        If videotitle.Contains(">") = True Then
            videotitle = videotitle.Replace(">", "")
        End If
        If videotitle.Contains("^") = True Then
            videotitle = videotitle.Replace("^", "")
        End If
        If videotitle.Contains("|") = True Then
            videotitle = videotitle.Replace("|", "")
        End If
        If videotitle.Contains("/") = True Then
            videotitle = videotitle.Replace("/", "")
        End If
        If videotitle.Contains("\") = True Then
            videotitle = videotitle.Replace("\", "")
        End If
        If videotitle.Contains("\\") = True Then
            videotitle = videotitle.Replace("\\", "")
        End If
        If videotitle.Contains(".") = True Then
            videotitle = videotitle.Replace(".", "")
        End If
        If videotitle.Contains(",") = True Then
            videotitle = videotitle.Replace(",", "")
        End If
        If videotitle.Contains(Chr(34)) = True Then
            videotitle = videotitle.Replace(Chr(34), "")
        End If
        If videotitle.Contains("@") = True Then
            videotitle = videotitle.Replace("@", "")
        End If
        If videotitle.Contains("¬") = True Then
            videotitle = videotitle.Replace("¬", "")
        End If
        If videotitle.Contains("£") = True Then
            videotitle = videotitle.Replace("£", "")
        End If
        If videotitle.Contains("$") = True Then
            videotitle = videotitle.Replace("$", "")
        End If
        If videotitle.Contains("%") = True Then
            videotitle = videotitle.Replace("%", "")
        End If
        If videotitle.Contains("^") = True Then
            videotitle = videotitle.Replace("^", "")
        End If
        If videotitle.Contains("!") = True Then
            videotitle = videotitle.Replace("!", "")
        End If
        If videotitle.Contains("?") = True Then
            videotitle = videotitle.Replace("?", "")
        End If
        If videotitle.Contains("#") = True Then
            videotitle = videotitle.Replace("#", "")
        End If
        Return videotitle
    End Function

    ''' <summary>
    ''' Returns fixed notice text made of two paragraphs separated by a blank line.
    ''' </summary>
    Public Function GetDisclaimer() As String
        Dim disclaimer As String = "Notice: The software is offered 'as is' without warranty of any kind," & _
                                 " either expressed or implied. we will not be liable for any damage, loss of data " & _
                                 "or any copyright issues of any kind whatsoever due to downloading or using this " & _
                                 "software. In no event shall we be liable for any damages including, but not limited " & _
                                 "to, direct, indirect, special, incidental or consequential damages or other losses " & _
                                 "arising out of the use of or inability to use of this software and/or information from us. " & _
                                 "We reserve the right to change or modify these terms with no prior notice." & vbNewLine & vbNewLine & _
                                 "DO NOT sell or duplicate items, just use them for your own purposes, " & _
                                 "please respect copyright terms that apply"
        Return disclaimer
    End Function


End Module

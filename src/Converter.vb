' Collects a list of media files, an output folder, a target type and a sub-format, then raises
' QueueConvert once for each listed file that still exists. The output path and extension are
' worked out here, but the conversion itself is left to whoever handles the event. The folder,
' type and format start from the saved settings. The folder box is also reset from settings each
' time the form is shown or hidden. The painting handler and SetStyle together draw a flicker-free
' gradient background.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class Converter
    Public Event QueueConvert(ByVal Inputfile As String, ByVal Outputfile As String, ByVal ConvertTo As String, ByVal Format As String, ByVal FileExt As String)

    Private Sub ConvertForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Converting Location to a Size and back keeps the same coordinates, so the form then
        ' moves to the left edge and 25 pixels above where it started.
        Dim newLocation As New Point(CType(Me.Location, Size))

        newLocation.X = 0
        newLocation.Y -= 25
        Me.Location = newLocation

        Me.BackColor = Color.FromArgb(230, 230, 230)

        ' The type list is filled before the saved type is applied. When that text matches an
        ' item, the selection handler reloads cbFormat and picks its first entry, so the saved
        ' format has to be set afterwards.
        LoadConvertToFromXMLResource(cbConvertTo)

        My.Settings.Reload()
        txtOutputDir.Text = My.Settings.Item("savefolder")
        cbConvertTo.Text = My.Settings.Item("convertto")
        cbFormat.Text = My.Settings.Item("format")

        ' User painting with double buffering stops the gradient from flickering. ResizeRedraw
        ' repaints the whole form on resize, so the gradient stretches to the new width.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.DoubleBuffer, True)
    End Sub

    Private Sub Converter_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim rect As New Rectangle(0, 0, Width, Height)

        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(Width, 0)

        ' The gradient runs horizontally across the full width of the form.
        Dim b As New LinearGradientBrush(p1, p2, Color.FromArgb(230, 230, 230), Color.LightGray)

        e.Graphics.FillRectangle(b, rect)
        b.Dispose()
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The checks run in this order: type chosen, folder exists, list not empty. Each failure
        ' focuses the control at fault and returns before anything is queued.
        If cbConvertTo.Text.Length = 0 Then
            cbConvertTo.Focus()
            MessageBox.Show("Please select an output format", "Media Converter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        If Not IO.Directory.Exists(txtOutputDir.Text) Then
            txtOutputDir.Focus()

            MessageBox.Show("The output folder you entered does not exist", "Media Converter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        If lvFiles.Items.Count = 0 Then
            lvFiles.Focus()

            MessageBox.Show("You need to specify one ore more valid input files", "Media Converter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Try
            Cursor = Cursors.WaitCursor

            ' If this throws, the message is shown and no file is queued.
            GetPathToFFMpeg()

            ' Walks a copy: under Mono the Items enumerator is live, and removing the current item
            ' would skip the next one.
            For Each lvi As ListViewItem In lvFiles.Items.Cast(Of ListViewItem).ToList()
                ' A listed file that has since disappeared is dropped from the list without being
                ' queued.
                If IO.File.Exists(lvi.Text) Then
                    QueueFileForConversion(lvi.Text)
                End If
                ' Each item is removed only after it is handled. If an exception stops the loop,
                ' the items not yet reached stay in the list.
                lvFiles.Items.Remove(lvi)
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Media Converter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub QueueFileForConversion(ByVal Filename As String)
        ' The output path has no extension. The extension is sent separately as the last event
        ' argument.
        Dim outputFile As String = IO.Path.GetFileNameWithoutExtension(Filename)
        ' Suffix is the current second then millisecond, padded to two and three digits: "clip" at
        ' 1 s 5 ms becomes "clip-01005". It keeps repeated names apart within one run.
        outputFile &= "-" & Date.Now.Second.ToString("00") & Date.Now.Millisecond.ToString("000")

        outputFile = txtOutputDir.Text & "\" & outputFile

        ' Collapses the double separator when the folder already ends in "\": "C:\out\" & "\" &
        ' "clip-01005" gives "C:\out\clip-01005". The first character is kept as it is, so a share
        ' such as "\\server\out" keeps its leading "\\".
        outputFile = outputFile.Substring(0, 1) & outputFile.Substring(1).Replace("\\", "\")

        RaiseEvent QueueConvert(Filename, outputFile, cbConvertTo.Text, cbFormat.Text, GetFileExtensionFromXMLResource(cbConvertTo.Text, cbFormat.Text))

        ' The pause moves the clock on before the next file, so files with the same base name get
        ' different suffixes.
        System.Threading.Thread.Sleep(25)
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Hiding rather than closing keeps the form and its file list for the next time it is
        ' shown.
        Hide()
    End Sub

    Private Sub cbConvertTo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbConvertTo.SelectedIndexChanged

        If cbConvertTo.Items.Count > 0 Then
            LoadFormatsFromXMLResource(cbFormat, cbConvertTo.Text)
        End If

        ' Whenever any formats exist, the first one is selected, which replaces the previous
        ' choice.
        If cbFormat.Items.Count > 0 Then cbFormat.SelectedIndex = 0

    End Sub


    Private Sub btnInputFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputFile.Click

        Dim newOpenFileDialog As New OpenFileDialog()

        My.Settings.Reload()

        newOpenFileDialog.CheckFileExists = True
        newOpenFileDialog.CheckPathExists = True
        newOpenFileDialog.Multiselect = True

        ' The dialog opens in the output folder if it exists, and otherwise in the saved folder.
        If IO.Directory.Exists(txtOutputDir.Text) Then
            newOpenFileDialog.InitialDirectory = txtOutputDir.Text
        Else
            newOpenFileDialog.InitialDirectory = My.Settings.Item("savefolder")
        End If

        newOpenFileDialog.RestoreDirectory = True
        newOpenFileDialog.ValidateNames = True

        newOpenFileDialog.Filter = "Media Files(*.flv;*.mp4;*.mp3;*.m4a;*.wma;*.ac3;*.wav;*.ogg;*.mkv;*.mpg;*.3gp;*.avi;*.3g2;*.dv;*.m4v;*.mov;*.wmv;*.webm;*.aac;*.flac)|*.flv;*.mp4;*.mp3;*.m4a;*.wma;*.ac3;*.wav;*.ogg;*.mkv;*.mpg;*.3gp;*.avi;*.3g2;*.dv;*.m4v;*.mov;*.wmv;*.webm;*.aac;*.flac"
        newOpenFileDialog.Title = "Please select one of more media files to convert"

        If newOpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim newItem As ListViewItem
            For Each s As String In newOpenFileDialog.FileNames
                ' A path already in the list is reported and not added a second time.
                If lvFiles.FindItemWithText(s) Is Nothing Then
                    newItem = New ListViewItem
                    newItem.Text = s
                    lvFiles.Items.Add(newItem)
                Else
                    MessageBox.Show("File " & s & " is already in the list", "Media Converter", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Next
        End If

    End Sub

    Private Sub btnOutputFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutputFile.Click
        Dim dr As Windows.Forms.DialogResult

        Dim browser As New FolderBrowserDialog
        browser.Description = "Select the folder to store the converted media files"
        browser.ShowNewFolderButton = True

        My.Settings.Reload()
        ' The browser opens at the saved folder, not at the folder currently typed in the box.
        browser.SelectedPath = My.Settings.Item("savefolder")

        dr = browser.ShowDialog

        If dr = Windows.Forms.DialogResult.OK Then
            ' Cancelling leaves the folder box unchanged.
            txtOutputDir.Text = browser.SelectedPath
        End If
    End Sub


    Private Sub Converter_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        My.Settings.Reload()
        ' Showing or hiding the form replaces any folder picked since the last save with the saved
        ' folder.
        txtOutputDir.Text = My.Settings.Item("savefolder")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If lvFiles.SelectedItems.Count > 0 Then
            ' Only the first selected item is removed, even when several are selected.
            Dim lvi As ListViewItem = lvFiles.SelectedItems.Item(0)
            lvFiles.Items.Remove(lvi)
        Else
            MessageBox.Show("There is no file item selected for removal from list", "Media Converter", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        lvFiles.Items.Clear()
    End Sub
End Class

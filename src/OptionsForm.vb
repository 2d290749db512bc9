''' <summary>
''' Options dialog that copies the conversion target, output format and threading choices from
''' My.Settings into its controls on load. On OK it writes them back, saves, and raises
''' OptionsChanged with the same four values so a listener can apply them without rereading
''' settings. Choosing a conversion target refills the format list through YoutubeDownloadUtils.
''' Cancel closes without saving anything.
''' </summary>
Public Class OptionsForm

    Public Event OptionsChanged(ByVal ConvertTo As String, ByVal Format As String, ByVal AutoThread As Boolean, ByVal Threads As Integer)

    Private Sub Options_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        YoutubeDownloadUtils.LoadConvertToFromXMLResource(Me.cbConvertTo)
        ' Sorting is turned off first so the inserted "keep same" entry stays at index 0 instead
        ' of being placed alphabetically.
        cbConvertTo.Sorted = False
        cbConvertTo.Items.Insert(0, "keep same")

        ''smooth out form rendering
        Me.SetStyle(ControlStyles.UserPaint Or _
            ControlStyles.ResizeRedraw Or _
            ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.DoubleBuffer, True)

        With My.Settings
            .Reload()
            ' The target is set before the format because matching a target item can fire
            ' SelectedIndexChanged, which refills cbFormat and would overwrite an earlier format
            ' choice.
            cbConvertTo.Text = CStr(.Item("convertto"))
            cbFormat.Text = CStr(.Item("format"))
            chkThreads.Checked = CBool(.Item("autothread"))
            ' NumericUpDown.Value is Decimal, and a stored count outside Minimum..Maximum throws
            ' here.
            UpDownThreads.Value = CDec(.Item("threads"))
        End With
    End Sub

    Private Sub chkThreads_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkThreads.CheckedChanged
        ' With automatic threading on, the manual count is disabled but still saved and passed in
        ' OptionsChanged.
        If chkThreads.Checked Then
            UpDownThreads.Enabled = False
        Else
            UpDownThreads.Enabled = True
        End If
    End Sub

    Private Sub cbConvertTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbConvertTo.SelectedIndexChanged
        If cbConvertTo.Items.Count > 0 Then
            YoutubeDownloadUtils.LoadFormatsFromXMLResource(cbFormat, cbConvertTo.Text)
        End If
        ' A target with no formats gets a single "keep same" placeholder; otherwise the first
        ' listed format is selected.
        If cbFormat.Items.Count = 0 Then
            cbFormat.Items.Add("keep same")
            cbFormat.Text = "keep same"
        Else
            cbFormat.SelectedIndex = 0
        End If
    End Sub

    Private Sub OptionsForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim rect As New Rectangle(0, 0, Me.Width, Me.Height)
        ''make it have a  gradient background
        Dim mygradient As New System.Drawing.Drawing2D.LinearGradientBrush( _
        New Point(0, 0), _
        New Point(Me.Width, 0), _
        Color.FromArgb(230, 230, 230), _
        Color.LightGray)
        e.Graphics.FillRectangle(mygradient, rect)
        mygradient.Dispose()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            With My.Settings
                .Item("convertto") = cbConvertTo.Text
                .Item("format") = cbFormat.Text
                .Item("autothread") = chkThreads.Checked
                .Item("threads") = Convert.ToInt32(UpDownThreads.Value)
                .Save()
                ' If Save throws, this event is skipped, yet the dialog still closes with OK
                ' below.
                RaiseEvent OptionsChanged(cbConvertTo.Text, cbFormat.Text, chkThreads.Checked, Convert.ToInt32(UpDownThreads.Value))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "YouTube Downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnInputFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInputFile.Click
        Process.Start("xdg-open", "http://www.helpdesk.example/tips.html")
    End Sub
End Class

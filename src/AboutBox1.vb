Imports System.Reflection

Public NotInheritable Class AboutBox1

    Private Sub AboutBox1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Dim applicationTitle As String
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = "Youtube Downloader"

        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = "Youtube Downloader"

        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)

        Me.LabelCopyright.Text = My.Application.Info.Copyright
        ' The label shows the company name, but clicking it always opens the fixed address below.
        Me.LinkLabel1.Text = My.Application.Info.CompanyName

        Me.TextBoxDescription.Text = YoutubeDownloadUtils.GetDisclaimer()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Runs the external xdg-open program, so the link works only where that command is
        ' installed.
        Process.Start("xdg-open", "http://www.videotool.example")
    End Sub

End Class

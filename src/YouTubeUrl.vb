Public Class YouTubeUrl

    Public Event BrowseToURL(ByVal URL As String)

    'Validate the Url
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Case-sensitive substring checks only; the three words may appear anywhere in the text,
        ' and the scheme may be the plain or the secure one. And evaluates all three.
        If (txtURL.Text.Contains("http:") Or txtURL.Text.Contains("https:")) And txtURL.Text.Contains("youtube") And txtURL.Text.Contains("watch") Then
            ' Handlers run before the dialog closes, so the main window gets the address first.
            RaiseEvent BrowseToURL(txtURL.Text)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            txtURL.Focus()
            MessageBox.Show("You did not enter a valid YouTube URL", "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    'Close the form
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'If the clipboard contains text then paste into the txtURL
    Private Sub btnPaste_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        ' Clipboard access can throw when another process holds it.
        Try
            txtURL.Focus()
            If My.Computer.Clipboard.ContainsText Then txtURL.Text = My.Computer.Clipboard.GetText()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "YouTube downloader", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
End Class

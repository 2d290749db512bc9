' Shows the progress of several downloads as rows in a list view, anchored to the bottom-left
' corner of the primary screen with a horizontal gradient background. Listeners act on
' cancellation through the DoCancel and DoCancelOne events. A progress bar for a row is a child
' ProgressBar of the list view whose name equals the row's text, and AllignProgressbars moves each
' such bar over its row's second column.
Imports System.Drawing.Drawing2D

Public Class StatusForm
    Inherits System.Windows.Forms.Form

    Event DoCancel(ByVal doCancel As Boolean)
    Event DoCancelOne(ByVal CancelFileName As String)

    Private Sub StatusForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myP As New Point
        Dim wa As System.Drawing.Rectangle

        wa = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea
        Me.Height = 211

        ' Y depends only on the working area's height, not its top. For example, a working area
        ' 1040 high gives Y = 1040 - 211 = 829.
        myP.Y = wa.Height - Me.Height
        myP.X = 0
        Me.Location = myP
        Me.BackColor = Color.FromArgb(230, 230, 230)

        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
    End Sub

    Private Sub StatusForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim linGrBrush As LinearGradientBrush
        Dim formGraphics As Graphics = e.Graphics
        Dim fillRect As New Rectangle(0, 0, Me.Width, Me.Height)
        Dim startPoint As New Point(0, 0)
        Dim endPoint As New Point(Me.Width, 0)

        linGrBrush = New LinearGradientBrush(startPoint, endPoint, Color.FromArgb(230, 230, 230), Color.LightGray)

        formGraphics.FillRectangle(linGrBrush, fillRect)
        linGrBrush.Dispose()
    End Sub

    Private Sub StatusForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An owned form closes normally. An unowned form refuses only user-initiated closes, so
        ' other close reasons still go through.
        If Not Me.Owner Is Nothing Then Exit Sub
        If e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
    End Sub

    Private Sub btnCancelOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelOne.Click
        Dim l As ListViewItem

        If Me.lvProgress.SelectedItems.Count > 0 Then
            l = Me.lvProgress.SelectedItems(0)
            ' The event is raised before the row is removed, so handlers receive the row's text
            ' while the row still exists.
            RaiseEvent DoCancelOne(l.Text)
            Me.lvProgress.Items.Remove(l)
        Else
            MessageBox.Show("There is no item selected for removal from list", "YouTube Downloader", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent DoCancel(True)
    End Sub

    Private Sub lvProgress_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvProgress.ClientSizeChanged
        Dim w As Integer

        ' w is the width of columns 1 to 3 plus a scrollbar. For example, 100 + 80 + 60 + 17 =
        ' 257. Column 0 is resized to the rest of the client width, less 2, only when w exceeds
        ' the list's maximum width plus a scrollbar.
        w = lvProgress.Columns(1).Width + _
            lvProgress.Columns(2).Width + _
            lvProgress.Columns(3).Width + _
            SystemInformation.VerticalScrollBarWidth
        If w > lvProgress.MaximumSize.Width + SystemInformation.VerticalScrollBarWidth Then _
            lvProgress.Columns(0).Width = lvProgress.ClientSize.Width - w - 2
    End Sub

    Private Sub lvProgress_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles lvProgress.DrawColumnHeader
        e.DrawDefault = True
    End Sub

    Private Sub lvProgress_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles lvProgress.DrawItem
        ' save in the [Tag] property of the progress-bar subitem the percentage of work done ([Value] / [Maximum] * 100)
        Dim kPerCent As Double
        Dim bnds As Rectangle

        e.DrawDefault = True
        If Not e.Item.SubItems(1).Tag Is Nothing Then
            ' Tag holds a percentage, so a Tag of 40 gives 0.4, and a 200-pixel subitem gives a
            ' width of 80.
            kPerCent = e.Item.SubItems(1).Tag / 100
            bnds = e.Item.SubItems(1).Bounds
            bnds.Width = bnds.Width * kPerCent
        End If

    End Sub

    Private Sub AllignProgressbars()
        Dim l As ListViewItem
        Dim r1, r2 As Rectangle
        Dim myPbar As Control

        For Each l In lvProgress.Items
            If l Is Nothing Then Continue For
            If l.SubItems.Count <= 1 Then Continue For
            ' Ensures TopItem is set before its bounds are read on the next line.
            If lvProgress.TopItem Is Nothing Then lvProgress.TopItem = l
            ' The visible region is taken as the top row's bounds stretched to the full list
            ' height.
            r1 = lvProgress.TopItem.Bounds
            r1.Height = lvProgress.Size.Height
            ' Only direct children of the list view are searched, matched by the row's text.
            For Each myPbar In lvProgress.Controls.Find(l.Text, False)
                If TypeOf myPbar Is ProgressBar Then
                    If myPbar.Name = l.Text Then
                        r2 = l.SubItems(1).Bounds
                        ' When the cell's corner lies outside that region, or its bottom passes
                        ' the region height, the bar is moved to twice its height above the form's
                        ' Y position.
                        If r1.Contains(r2.X, r2.Y) = False _
                            Or r2.Y + r2.Height > r1.Height _
                            Then r2.Y = Me.Location.Y - r2.Height * 2
                        myPbar.SetBounds(r2.X, r2.Y, r2.Width, r2.Height, BoundsSpecified.All)
                        Exit For
                    End If
                End If
            Next

        Next


    End Sub

End Class

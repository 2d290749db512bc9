<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StatusForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lvProgress = New System.Windows.Forms.ListView
        Me.Title = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Progress = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.DoneIn = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Type = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnCancelOne = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lvProgress
        '
        Me.lvProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvProgress.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Title, Me.Progress, Me.DoneIn, Me.Type})
        Me.lvProgress.FullRowSelect = True
        Me.lvProgress.GridLines = True
        Me.lvProgress.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvProgress.HideSelection = False
        Me.lvProgress.Location = New System.Drawing.Point(12, 10)
        Me.lvProgress.MinimumSize = New System.Drawing.Size(290, 149)
        Me.lvProgress.MultiSelect = False
        Me.lvProgress.Name = "lvProgress"
        Me.lvProgress.Size = New System.Drawing.Size(361, 149)
        Me.lvProgress.TabIndex = 0
        Me.lvProgress.UseCompatibleStateImageBehavior = False
        Me.lvProgress.View = System.Windows.Forms.View.Details
        '
        'Title
        '
        Me.Title.Text = "Title"
        Me.Title.Width = 131
        '
        'Progress
        '
        Me.Progress.Text = "Progress"
        Me.Progress.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Progress.Width = 61
        '
        'DoneIn
        '
        Me.DoneIn.Text = "Done in"
        Me.DoneIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.DoneIn.Width = 73
        '
        'Type
        '
        Me.Type.Text = "Type"
        Me.Type.Width = 70
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(379, 42)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(37, 27)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "X!"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Cancel tasks and remove all items from the list")
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnCancelOne
        '
        Me.btnCancelOne.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelOne.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelOne.ForeColor = System.Drawing.Color.Red
        Me.btnCancelOne.Location = New System.Drawing.Point(379, 9)
        Me.btnCancelOne.Name = "btnCancelOne"
        Me.btnCancelOne.Size = New System.Drawing.Size(37, 27)
        Me.btnCancelOne.TabIndex = 1
        Me.btnCancelOne.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btnCancelOne, "Cancel task and remove item from the list")
        Me.btnCancelOne.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'StatusForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(422, 203)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCancelOne)
        Me.Controls.Add(Me.lvProgress)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(374, 211)
        Me.Name = "StatusForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Download & conversion progress"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvProgress As System.Windows.Forms.ListView
    Friend WithEvents Title As System.Windows.Forms.ColumnHeader
    Friend WithEvents Progress As System.Windows.Forms.ColumnHeader
    Friend WithEvents Type As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnCancelOne As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DoneIn As System.Windows.Forms.ColumnHeader
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents progressbar_file As System.Windows.Forms.ProgressBar

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.progressbar_file = New System.Windows.Forms.ProgressBar
        Me.file_box = New System.Windows.Forms.TextBox
        Me.box_target_to = New System.Windows.Forms.TextBox
        Me.progressbar_total = New System.Windows.Forms.ProgressBar
        Me.lbl_total = New System.Windows.Forms.Label
        Me.lbl_file = New System.Windows.Forms.Label
        Me.box_target_from = New System.Windows.Forms.TextBox
        Me.box_process = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'progressbar_file
        '
        Me.progressbar_file.Location = New System.Drawing.Point(18, 76)
        Me.progressbar_file.Name = "progressbar_file"
        Me.progressbar_file.Size = New System.Drawing.Size(550, 27)
        Me.progressbar_file.TabIndex = 21
        '
        'file_box
        '
        Me.file_box.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.file_box.Location = New System.Drawing.Point(38, 54)
        Me.file_box.Name = "file_box"
        Me.file_box.ReadOnly = True
        Me.file_box.Size = New System.Drawing.Size(527, 13)
        Me.file_box.TabIndex = 24
        '
        'box_target_to
        '
        Me.box_target_to.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.box_target_to.Location = New System.Drawing.Point(12, 41)
        Me.box_target_to.Name = "box_target_to"
        Me.box_target_to.ReadOnly = True
        Me.box_target_to.Size = New System.Drawing.Size(559, 13)
        Me.box_target_to.TabIndex = 23
        Me.box_target_to.Text = "To:"
        '
        'progressbar_total
        '
        Me.progressbar_total.Location = New System.Drawing.Point(18, 127)
        Me.progressbar_total.Name = "progressbar_total"
        Me.progressbar_total.Size = New System.Drawing.Size(550, 27)
        Me.progressbar_total.TabIndex = 22
        '
        'lbl_total
        '
        Me.lbl_total.AutoSize = True
        Me.lbl_total.Location = New System.Drawing.Point(9, 111)
        Me.lbl_total.Name = "lbl_total"
        Me.lbl_total.Size = New System.Drawing.Size(34, 13)
        Me.lbl_total.TabIndex = 20
        Me.lbl_total.Text = "Total:"
        '
        'lbl_file
        '
        Me.lbl_file.AutoSize = True
        Me.lbl_file.Location = New System.Drawing.Point(9, 60)
        Me.lbl_file.Name = "lbl_file"
        Me.lbl_file.Size = New System.Drawing.Size(26, 13)
        Me.lbl_file.TabIndex = 19
        Me.lbl_file.Text = "File:"
        '
        'box_target_from
        '
        Me.box_target_from.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.box_target_from.Location = New System.Drawing.Point(12, 22)
        Me.box_target_from.Name = "box_target_from"
        Me.box_target_from.ReadOnly = True
        Me.box_target_from.Size = New System.Drawing.Size(559, 13)
        Me.box_target_from.TabIndex = 18
        Me.box_target_from.Text = "From:"
        '
        'box_process
        '
        Me.box_process.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.box_process.Location = New System.Drawing.Point(12, 3)
        Me.box_process.Name = "box_process"
        Me.box_process.ReadOnly = True
        Me.box_process.Size = New System.Drawing.Size(559, 13)
        Me.box_process.TabIndex = 17
        Me.box_process.Text = "Process:"
        '
        'Dialog1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(589, 166)
        Me.Controls.Add(Me.progressbar_file)
        Me.Controls.Add(Me.file_box)
        Me.Controls.Add(Me.box_target_to)
        Me.Controls.Add(Me.progressbar_total)
        Me.Controls.Add(Me.lbl_total)
        Me.Controls.Add(Me.lbl_file)
        Me.Controls.Add(Me.box_target_from)
        Me.Controls.Add(Me.box_process)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog1"
        Me.Opacity = 0.8
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dialog1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents file_box As System.Windows.Forms.TextBox
    Friend WithEvents box_target_to As System.Windows.Forms.TextBox
    Friend WithEvents progressbar_total As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl_total As System.Windows.Forms.Label
    Friend WithEvents lbl_file As System.Windows.Forms.Label
    Friend WithEvents box_target_from As System.Windows.Forms.TextBox
    Friend WithEvents box_process As System.Windows.Forms.TextBox
End Class

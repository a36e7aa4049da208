<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.box_renamemask = New System.Windows.Forms.ComboBox()
        Me.box_renamepreview = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.box_path = New System.Windows.Forms.TextBox()
        Me.start_button = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.radio_move = New System.Windows.Forms.RadioButton()
        Me.radio_copy = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.box_source = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.destbrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.sourcebrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'box_renamemask
        '
        Me.box_renamemask.FormattingEnabled = True
        Me.box_renamemask.Items.AddRange(New Object() {"%1\%3\%2", "%1\%3\%6 - %2", "%1\%3\%6_-_%2", "%1\%3 (%5)\%6 - %2", "%4\%1\%2", "%4\%1 - %2", "%4\%1_-_%2", "%1\%5\%2 (%3)", "%1\%5\%2 (%3-%5)"})
        Me.box_renamemask.Location = New System.Drawing.Point(89, 33)
        Me.box_renamemask.Name = "box_renamemask"
        Me.box_renamemask.Size = New System.Drawing.Size(413, 21)
        Me.box_renamemask.TabIndex = 31
        '
        'box_renamepreview
        '
        Me.box_renamepreview.Location = New System.Drawing.Point(89, 87)
        Me.box_renamepreview.Name = "box_renamepreview"
        Me.box_renamepreview.ReadOnly = True
        Me.box_renamepreview.Size = New System.Drawing.Size(413, 20)
        Me.box_renamepreview.TabIndex = 26
        Me.box_renamepreview.Text = "\"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Result preview:"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2.Location = New System.Drawing.Point(6, 115)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(496, 21)
        Me.TextBox2.TabIndex = 28
        Me.TextBox2.Text = "%1 - Artist; %2 - Title; %3 - Album; %4 - Genre; %5 - Year; %6 - Track #"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(3, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Mask editor:"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(470, 58)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 23)
        Me.Button2.TabIndex = 25
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'box_path
        '
        Me.box_path.Location = New System.Drawing.Point(89, 60)
        Me.box_path.Name = "box_path"
        Me.box_path.Size = New System.Drawing.Size(375, 20)
        Me.box_path.TabIndex = 24
        '
        'start_button
        '
        Me.start_button.Image = CType(resources.GetObject("start_button.Image"), System.Drawing.Image)
        Me.start_button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.start_button.Location = New System.Drawing.Point(161, 142)
        Me.start_button.Name = "start_button"
        Me.start_button.Size = New System.Drawing.Size(109, 43)
        Me.start_button.TabIndex = 22
        Me.start_button.Text = "Start Sorting"
        Me.start_button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.start_button.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.radio_move)
        Me.Panel2.Controls.Add(Me.radio_copy)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(6, 142)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(149, 43)
        Me.Panel2.TabIndex = 27
        '
        'radio_move
        '
        Me.radio_move.AutoSize = True
        Me.radio_move.Checked = True
        Me.radio_move.ForeColor = System.Drawing.Color.Black
        Me.radio_move.Location = New System.Drawing.Point(70, 20)
        Me.radio_move.Name = "radio_move"
        Me.radio_move.Size = New System.Drawing.Size(52, 17)
        Me.radio_move.TabIndex = 10
        Me.radio_move.TabStop = True
        Me.radio_move.Text = "Move"
        Me.radio_move.UseVisualStyleBackColor = True
        '
        'radio_copy
        '
        Me.radio_copy.AutoSize = True
        Me.radio_copy.ForeColor = System.Drawing.Color.Black
        Me.radio_copy.Location = New System.Drawing.Point(6, 20)
        Me.radio_copy.Name = "radio_copy"
        Me.radio_copy.Size = New System.Drawing.Size(49, 17)
        Me.radio_copy.TabIndex = 9
        Me.radio_copy.Text = "Copy"
        Me.radio_copy.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Procedure of sorting:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(470, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 23)
        Me.Button1.TabIndex = 33
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'box_source
        '
        Me.box_source.Location = New System.Drawing.Point(89, 5)
        Me.box_source.Name = "box_source"
        Me.box_source.Size = New System.Drawing.Size(375, 20)
        Me.box_source.TabIndex = 32
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(3, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Source path:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Destination:"
        '
        'destbrowser
        '
        Me.destbrowser.Description = "Please select a folder where mp3 files will be moved or copied."
        '
        'sourcebrowser
        '
        Me.sourcebrowser.Description = "Please select a folder with your mp3 files then you want to use ase source."
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(276, 172)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(226, 13)
        Me.LinkLabel1.TabIndex = 36
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "made by Bluefield™ © 2005-2008 - Bluefield Studio"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(279, 146)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(221, 13)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Mp3 Sorter LITE 1.0, released on 29.03.2008"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 196)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.box_source)
        Me.Controls.Add(Me.box_renamemask)
        Me.Controls.Add(Me.box_renamepreview)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.box_path)
        Me.Controls.Add(Me.start_button)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(520, 228)
        Me.MinimumSize = New System.Drawing.Size(520, 228)
        Me.Name = "Form1"
        Me.Text = "Mp3 Sorter LITE 1.0 - Bluefield Studio"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents box_renamemask As System.Windows.Forms.ComboBox
    Friend WithEvents box_renamepreview As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents box_path As System.Windows.Forms.TextBox
    Friend WithEvents start_button As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents radio_move As System.Windows.Forms.RadioButton
    Friend WithEvents radio_copy As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents box_source As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents destbrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents sourcebrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class

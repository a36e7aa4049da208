Partial Class FrmId3
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Overloads Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents txt_tpos As System.Windows.Forms.TextBox
    Public WithEvents txt_tlan As System.Windows.Forms.TextBox
    Public WithEvents txt_tkey As System.Windows.Forms.TextBox
    Public WithEvents txt_tbpm As System.Windows.Forms.TextBox
    Public WithEvents txt_tit1 As System.Windows.Forms.TextBox
    Public WithEvents txt_toal As System.Windows.Forms.TextBox
    Public WithEvents txt_sstitre As System.Windows.Forms.TextBox
    Public WithEvents txt_genre As System.Windows.Forms.TextBox
    Public WithEvents txt_track As System.Windows.Forms.TextBox
    Public WithEvents txt_Album As System.Windows.Forms.TextBox
    Public WithEvents txt_Titre As System.Windows.Forms.TextBox
    Public WithEvents txt_Année As System.Windows.Forms.TextBox
    Public WithEvents lbl_tpos As System.Windows.Forms.Label
    Public WithEvents lbl_tlan As System.Windows.Forms.Label
    Public WithEvents lbl_tkey As System.Windows.Forms.Label
    Public WithEvents lbl_tbpm As System.Windows.Forms.Label
    Public WithEvents lbl_tit1 As System.Windows.Forms.Label
    Public WithEvents lbl_toal As System.Windows.Forms.Label
    Public WithEvents lbl_sstite As System.Windows.Forms.Label
    Public WithEvents lbl_genre As System.Windows.Forms.Label
    Public WithEvents lbl_track As System.Windows.Forms.Label
    Public WithEvents lbl_Titre As System.Windows.Forms.Label
    Public WithEvents lbl_Année As System.Windows.Forms.Label
    Public WithEvents lbl_Album As System.Windows.Forms.Label
    Public WithEvents Frame_general As System.Windows.Forms.GroupBox
    Public WithEvents Cmd_SaveImage As System.Windows.Forms.Button
    Public WithEvents cmd_supprime_image As System.Windows.Forms.Button
    Public WithEvents cmd_ajoute_image As System.Windows.Forms.Button
    Public WithEvents Combo_typeimage As System.Windows.Forms.ComboBox
	Public WithEvents txt_description As System.Windows.Forms.TextBox
	Public WithEvents ScrollImage As System.Windows.Forms.HScrollBar
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lbl_fixe_descr As System.Windows.Forms.Label
	Public WithEvents Lbl_num_image As System.Windows.Forms.Label
	Public WithEvents pict_Apic As System.Windows.Forms.PictureBox
	Public WithEvents frame_image As System.Windows.Forms.GroupBox
    Public WithEvents txt_woas As System.Windows.Forms.TextBox
    Public WithEvents txt_woar As System.Windows.Forms.TextBox
    Public WithEvents txt_woaf As System.Windows.Forms.TextBox
    Public WithEvents txt_tcom As System.Windows.Forms.TextBox
    Public WithEvents txt_toly As System.Windows.Forms.TextBox
    Public WithEvents txt_text As System.Windows.Forms.TextBox
    Public WithEvents txt_tope As System.Windows.Forms.TextBox
    Public WithEvents txt_tpe3 As System.Windows.Forms.TextBox
    Public WithEvents txt_tpe2 As System.Windows.Forms.TextBox
    Public WithEvents txt_Artiste As System.Windows.Forms.TextBox
    Public WithEvents lbl_woas As System.Windows.Forms.Label
    Public WithEvents lbl_woar As System.Windows.Forms.Label
    Public WithEvents lbl_woaf As System.Windows.Forms.Label
    Public WithEvents lbl_tcom As System.Windows.Forms.Label
    Public WithEvents lbl_toly As System.Windows.Forms.Label
    Public WithEvents lbl_text As System.Windows.Forms.Label
    Public WithEvents lbl_tope As System.Windows.Forms.Label
    Public WithEvents lbl_tpe3 As System.Windows.Forms.Label
    Public WithEvents lbl_tpe2 As System.Windows.Forms.Label
    Public WithEvents lbl_Artiste As System.Windows.Forms.Label
    Public WithEvents FrameArtiste As System.Windows.Forms.GroupBox
    Public WithEvents cmd_suppr_COMM As System.Windows.Forms.Button
    Public WithEvents cmd_ajoute_COMM As System.Windows.Forms.Button
    Public WithEvents ScrollCOMM As System.Windows.Forms.HScrollBar
    Public WithEvents txt_COMM As System.Windows.Forms.TextBox
    Public WithEvents Combo_COMM As System.Windows.Forms.ComboBox
    Public WithEvents lbl_num_commentaires As System.Windows.Forms.Label
    Public WithEvents lbl_COMM_lng As System.Windows.Forms.Label
    Public WithEvents lbl_COMM As System.Windows.Forms.Label
    Public WithEvents frame_commentaires As System.Windows.Forms.GroupBox
    Public WithEvents Combo_USLT As System.Windows.Forms.ComboBox
    Public WithEvents txt_USLT As System.Windows.Forms.TextBox
    Public WithEvents ScrollParoles As System.Windows.Forms.HScrollBar
    Public WithEvents cmd_ajoute_parole As System.Windows.Forms.Button
    Public WithEvents cmd_suppr_paroles As System.Windows.Forms.Button
    Public WithEvents lbl_USLT As System.Windows.Forms.Label
    Public WithEvents lbl_USLT_lng As System.Windows.Forms.Label
    Public WithEvents lbl_num_parole As System.Windows.Forms.Label
    Public WithEvents frame_parole As System.Windows.Forms.GroupBox
    Friend WithEvents TabPageInfopiste As System.Windows.Forms.TabPage
    Friend WithEvents TabPageInfoartiste As System.Windows.Forms.TabPage
    Friend WithEvents TabPageComment As System.Windows.Forms.TabPage
    Friend WithEvents TabPageParoles As System.Windows.Forms.TabPage
    Friend WithEvents TabPageImages As System.Windows.Forms.TabPage
    Friend WithEvents Tabulations As System.Windows.Forms.TabControl
    Friend WithEvents fdOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fdSave As System.Windows.Forms.SaveFileDialog
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Frame_general = New System.Windows.Forms.GroupBox
        Me.txt_tpos = New System.Windows.Forms.TextBox
        Me.txt_tlan = New System.Windows.Forms.TextBox
        Me.txt_tkey = New System.Windows.Forms.TextBox
        Me.txt_tbpm = New System.Windows.Forms.TextBox
        Me.txt_tit1 = New System.Windows.Forms.TextBox
        Me.txt_toal = New System.Windows.Forms.TextBox
        Me.txt_sstitre = New System.Windows.Forms.TextBox
        Me.txt_genre = New System.Windows.Forms.TextBox
        Me.txt_track = New System.Windows.Forms.TextBox
        Me.txt_Album = New System.Windows.Forms.TextBox
        Me.txt_Titre = New System.Windows.Forms.TextBox
        Me.txt_Année = New System.Windows.Forms.TextBox
        Me.lbl_tpos = New System.Windows.Forms.Label
        Me.lbl_tlan = New System.Windows.Forms.Label
        Me.lbl_tkey = New System.Windows.Forms.Label
        Me.lbl_tbpm = New System.Windows.Forms.Label
        Me.lbl_tit1 = New System.Windows.Forms.Label
        Me.lbl_toal = New System.Windows.Forms.Label
        Me.lbl_sstite = New System.Windows.Forms.Label
        Me.lbl_genre = New System.Windows.Forms.Label
        Me.lbl_track = New System.Windows.Forms.Label
        Me.lbl_Titre = New System.Windows.Forms.Label
        Me.lbl_Année = New System.Windows.Forms.Label
        Me.lbl_Album = New System.Windows.Forms.Label
        Me.frame_image = New System.Windows.Forms.GroupBox
        Me.Cmd_SaveImage = New System.Windows.Forms.Button
        Me.cmd_supprime_image = New System.Windows.Forms.Button
        Me.cmd_ajoute_image = New System.Windows.Forms.Button
        Me.Combo_typeimage = New System.Windows.Forms.ComboBox
        Me.txt_description = New System.Windows.Forms.TextBox
        Me.ScrollImage = New System.Windows.Forms.HScrollBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbl_fixe_descr = New System.Windows.Forms.Label
        Me.Lbl_num_image = New System.Windows.Forms.Label
        Me.pict_Apic = New System.Windows.Forms.PictureBox
        Me.FrameArtiste = New System.Windows.Forms.GroupBox
        Me.txt_woas = New System.Windows.Forms.TextBox
        Me.txt_woar = New System.Windows.Forms.TextBox
        Me.txt_woaf = New System.Windows.Forms.TextBox
        Me.txt_tcom = New System.Windows.Forms.TextBox
        Me.txt_toly = New System.Windows.Forms.TextBox
        Me.txt_text = New System.Windows.Forms.TextBox
        Me.txt_tope = New System.Windows.Forms.TextBox
        Me.txt_tpe3 = New System.Windows.Forms.TextBox
        Me.txt_tpe2 = New System.Windows.Forms.TextBox
        Me.txt_Artiste = New System.Windows.Forms.TextBox
        Me.lbl_woas = New System.Windows.Forms.Label
        Me.lbl_woar = New System.Windows.Forms.Label
        Me.lbl_woaf = New System.Windows.Forms.Label
        Me.lbl_tcom = New System.Windows.Forms.Label
        Me.lbl_toly = New System.Windows.Forms.Label
        Me.lbl_text = New System.Windows.Forms.Label
        Me.lbl_tope = New System.Windows.Forms.Label
        Me.lbl_tpe3 = New System.Windows.Forms.Label
        Me.lbl_tpe2 = New System.Windows.Forms.Label
        Me.lbl_Artiste = New System.Windows.Forms.Label
        Me.frame_commentaires = New System.Windows.Forms.GroupBox
        Me.cmd_suppr_COMM = New System.Windows.Forms.Button
        Me.cmd_ajoute_COMM = New System.Windows.Forms.Button
        Me.ScrollCOMM = New System.Windows.Forms.HScrollBar
        Me.txt_COMM = New System.Windows.Forms.TextBox
        Me.Combo_COMM = New System.Windows.Forms.ComboBox
        Me.lbl_num_commentaires = New System.Windows.Forms.Label
        Me.lbl_COMM_lng = New System.Windows.Forms.Label
        Me.lbl_COMM = New System.Windows.Forms.Label
        Me.frame_parole = New System.Windows.Forms.GroupBox
        Me.Combo_USLT = New System.Windows.Forms.ComboBox
        Me.txt_USLT = New System.Windows.Forms.TextBox
        Me.ScrollParoles = New System.Windows.Forms.HScrollBar
        Me.cmd_ajoute_parole = New System.Windows.Forms.Button
        Me.cmd_suppr_paroles = New System.Windows.Forms.Button
        Me.lbl_USLT = New System.Windows.Forms.Label
        Me.lbl_USLT_lng = New System.Windows.Forms.Label
        Me.lbl_num_parole = New System.Windows.Forms.Label
        Me.Tabulations = New System.Windows.Forms.TabControl
        Me.TabPageInfoartiste = New System.Windows.Forms.TabPage
        Me.TabPageComment = New System.Windows.Forms.TabPage
        Me.TabPageParoles = New System.Windows.Forms.TabPage
        Me.TabPageImages = New System.Windows.Forms.TabPage
        Me.TabPageInfopiste = New System.Windows.Forms.TabPage
        Me.fdOpen = New System.Windows.Forms.OpenFileDialog
        Me.fdSave = New System.Windows.Forms.SaveFileDialog
        Me.Frame_general.SuspendLayout()
        Me.frame_image.SuspendLayout()
        Me.FrameArtiste.SuspendLayout()
        Me.frame_commentaires.SuspendLayout()
        Me.frame_parole.SuspendLayout()
        Me.Tabulations.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(216, 472)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Annuler"
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(128, 472)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(81, 25)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Sauver"
        '
        'Frame_general
        '
        Me.Frame_general.BackColor = System.Drawing.SystemColors.Control
        Me.Frame_general.Controls.Add(Me.txt_tpos)
        Me.Frame_general.Controls.Add(Me.txt_tlan)
        Me.Frame_general.Controls.Add(Me.txt_tkey)
        Me.Frame_general.Controls.Add(Me.txt_tbpm)
        Me.Frame_general.Controls.Add(Me.txt_tit1)
        Me.Frame_general.Controls.Add(Me.txt_toal)
        Me.Frame_general.Controls.Add(Me.txt_sstitre)
        Me.Frame_general.Controls.Add(Me.txt_genre)
        Me.Frame_general.Controls.Add(Me.txt_track)
        Me.Frame_general.Controls.Add(Me.txt_Album)
        Me.Frame_general.Controls.Add(Me.txt_Titre)
        Me.Frame_general.Controls.Add(Me.txt_Année)
        Me.Frame_general.Controls.Add(Me.lbl_tpos)
        Me.Frame_general.Controls.Add(Me.lbl_tlan)
        Me.Frame_general.Controls.Add(Me.lbl_tkey)
        Me.Frame_general.Controls.Add(Me.lbl_tbpm)
        Me.Frame_general.Controls.Add(Me.lbl_tit1)
        Me.Frame_general.Controls.Add(Me.lbl_toal)
        Me.Frame_general.Controls.Add(Me.lbl_sstite)
        Me.Frame_general.Controls.Add(Me.lbl_genre)
        Me.Frame_general.Controls.Add(Me.lbl_track)
        Me.Frame_general.Controls.Add(Me.lbl_Titre)
        Me.Frame_general.Controls.Add(Me.lbl_Année)
        Me.Frame_general.Controls.Add(Me.lbl_Album)
        Me.Frame_general.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame_general.Location = New System.Drawing.Point(16, 40)
        Me.Frame_general.Name = "Frame_general"
        Me.Frame_general.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame_general.Size = New System.Drawing.Size(401, 417)
        Me.Frame_general.TabIndex = 8
        Me.Frame_general.TabStop = False
        Me.Frame_general.Text = "Informations sur la piste"
        '
        'txt_tpos
        '
        Me.txt_tpos.AcceptsReturn = True
        Me.txt_tpos.AutoSize = False
        Me.txt_tpos.BackColor = System.Drawing.SystemColors.Window
        Me.txt_tpos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_tpos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_tpos.Location = New System.Drawing.Point(8, 352)
        Me.txt_tpos.MaxLength = 0
        Me.txt_tpos.Name = "txt_tpos"
        Me.txt_tpos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_tpos.Size = New System.Drawing.Size(385, 19)
        Me.txt_tpos.TabIndex = 39
        Me.txt_tpos.Text = ""
        '
        'txt_tlan
        '
        Me.txt_tlan.AcceptsReturn = True
        Me.txt_tlan.AutoSize = False
        Me.txt_tlan.BackColor = System.Drawing.SystemColors.Window
        Me.txt_tlan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_tlan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_tlan.Location = New System.Drawing.Point(8, 312)
        Me.txt_tlan.MaxLength = 0
        Me.txt_tlan.Name = "txt_tlan"
        Me.txt_tlan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_tlan.Size = New System.Drawing.Size(385, 19)
        Me.txt_tlan.TabIndex = 37
        Me.txt_tlan.Text = ""
        '
        'txt_tkey
        '
        Me.txt_tkey.AcceptsReturn = True
        Me.txt_tkey.AutoSize = False
        Me.txt_tkey.BackColor = System.Drawing.SystemColors.Window
        Me.txt_tkey.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_tkey.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_tkey.Location = New System.Drawing.Point(224, 192)
        Me.txt_tkey.MaxLength = 0
        Me.txt_tkey.Name = "txt_tkey"
        Me.txt_tkey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_tkey.Size = New System.Drawing.Size(169, 19)
        Me.txt_tkey.TabIndex = 35
        Me.txt_tkey.Text = ""
        '
        'txt_tbpm
        '
        Me.txt_tbpm.AcceptsReturn = True
        Me.txt_tbpm.AutoSize = False
        Me.txt_tbpm.BackColor = System.Drawing.SystemColors.Window
        Me.txt_tbpm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_tbpm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_tbpm.Location = New System.Drawing.Point(152, 192)
        Me.txt_tbpm.MaxLength = 0
        Me.txt_tbpm.Name = "txt_tbpm"
        Me.txt_tbpm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_tbpm.Size = New System.Drawing.Size(57, 19)
        Me.txt_tbpm.TabIndex = 33
        Me.txt_tbpm.Text = ""
        '
        'txt_tit1
        '
        Me.txt_tit1.AcceptsReturn = True
        Me.txt_tit1.AutoSize = False
        Me.txt_tit1.BackColor = System.Drawing.SystemColors.Window
        Me.txt_tit1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_tit1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_tit1.Location = New System.Drawing.Point(8, 272)
        Me.txt_tit1.MaxLength = 0
        Me.txt_tit1.Name = "txt_tit1"
        Me.txt_tit1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_tit1.Size = New System.Drawing.Size(385, 19)
        Me.txt_tit1.TabIndex = 31
        Me.txt_tit1.Text = ""
        '
        'txt_toal
        '
        Me.txt_toal.AcceptsReturn = True
        Me.txt_toal.AutoSize = False
        Me.txt_toal.BackColor = System.Drawing.SystemColors.Window
        Me.txt_toal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_toal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_toal.Location = New System.Drawing.Point(8, 152)
        Me.txt_toal.MaxLength = 0
        Me.txt_toal.Name = "txt_toal"
        Me.txt_toal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_toal.Size = New System.Drawing.Size(385, 19)
        Me.txt_toal.TabIndex = 29
        Me.txt_toal.Text = ""
        '
        'txt_sstitre
        '
        Me.txt_sstitre.AcceptsReturn = True
        Me.txt_sstitre.AutoSize = False
        Me.txt_sstitre.BackColor = System.Drawing.SystemColors.Window
        Me.txt_sstitre.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sstitre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_sstitre.Location = New System.Drawing.Point(8, 72)
        Me.txt_sstitre.MaxLength = 0
        Me.txt_sstitre.Name = "txt_sstitre"
        Me.txt_sstitre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sstitre.Size = New System.Drawing.Size(385, 19)
        Me.txt_sstitre.TabIndex = 27
        Me.txt_sstitre.Text = ""
        '
        'txt_genre
        '
        Me.txt_genre.AcceptsReturn = True
        Me.txt_genre.AutoSize = False
        Me.txt_genre.BackColor = System.Drawing.SystemColors.Window
        Me.txt_genre.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_genre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_genre.Location = New System.Drawing.Point(8, 232)
        Me.txt_genre.MaxLength = 0
        Me.txt_genre.Name = "txt_genre"
        Me.txt_genre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_genre.Size = New System.Drawing.Size(385, 19)
        Me.txt_genre.TabIndex = 4
        Me.txt_genre.Text = ""
        '
        'txt_track
        '
        Me.txt_track.AcceptsReturn = True
        Me.txt_track.AutoSize = False
        Me.txt_track.BackColor = System.Drawing.SystemColors.Window
        Me.txt_track.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_track.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_track.Location = New System.Drawing.Point(80, 192)
        Me.txt_track.MaxLength = 0
        Me.txt_track.Name = "txt_track"
        Me.txt_track.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_track.Size = New System.Drawing.Size(57, 19)
        Me.txt_track.TabIndex = 3
        Me.txt_track.Text = ""
        '
        'txt_Album
        '
        Me.txt_Album.AcceptsReturn = True
        Me.txt_Album.AutoSize = False
        Me.txt_Album.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Album.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Album.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Album.Location = New System.Drawing.Point(8, 112)
        Me.txt_Album.MaxLength = 0
        Me.txt_Album.Name = "txt_Album"
        Me.txt_Album.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Album.Size = New System.Drawing.Size(385, 19)
        Me.txt_Album.TabIndex = 1
        Me.txt_Album.Text = ""
        '
        'txt_Titre
        '
        Me.txt_Titre.AcceptsReturn = True
        Me.txt_Titre.AutoSize = False
        Me.txt_Titre.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Titre.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Titre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Titre.Location = New System.Drawing.Point(8, 32)
        Me.txt_Titre.MaxLength = 0
        Me.txt_Titre.Name = "txt_Titre"
        Me.txt_Titre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Titre.Size = New System.Drawing.Size(385, 19)
        Me.txt_Titre.TabIndex = 0
        Me.txt_Titre.Text = ""
        '
        'txt_Année
        '
        Me.txt_Année.AcceptsReturn = True
        Me.txt_Année.AutoSize = False
        Me.txt_Année.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Année.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Année.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Année.Location = New System.Drawing.Point(8, 192)
        Me.txt_Année.MaxLength = 0
        Me.txt_Année.Name = "txt_Année"
        Me.txt_Année.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Année.Size = New System.Drawing.Size(57, 19)
        Me.txt_Année.TabIndex = 2
        Me.txt_Année.Text = ""
        '
        'lbl_tpos
        '
        Me.lbl_tpos.AutoSize = True
        Me.lbl_tpos.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_tpos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_tpos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_tpos.Location = New System.Drawing.Point(8, 336)
        Me.lbl_tpos.Name = "lbl_tpos"
        Me.lbl_tpos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_tpos.Size = New System.Drawing.Size(52, 16)
        Me.lbl_tpos.TabIndex = 40
        Me.lbl_tpos.Text = "A définir :"
        '
        'lbl_tlan
        '
        Me.lbl_tlan.AutoSize = True
        Me.lbl_tlan.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_tlan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_tlan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_tlan.Location = New System.Drawing.Point(8, 296)
        Me.lbl_tlan.Name = "lbl_tlan"
        Me.lbl_tlan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_tlan.Size = New System.Drawing.Size(48, 16)
        Me.lbl_tlan.TabIndex = 38
        Me.lbl_tlan.Text = "Langue :"
        '
        'lbl_tkey
        '
        Me.lbl_tkey.AutoSize = True
        Me.lbl_tkey.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_tkey.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_tkey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_tkey.Location = New System.Drawing.Point(224, 176)
        Me.lbl_tkey.Name = "lbl_tkey"
        Me.lbl_tkey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_tkey.Size = New System.Drawing.Size(27, 16)
        Me.lbl_tkey.TabIndex = 36
        Me.lbl_tkey.Text = "Clé :"
        '
        'lbl_tbpm
        '
        Me.lbl_tbpm.AutoSize = True
        Me.lbl_tbpm.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_tbpm.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_tbpm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_tbpm.Location = New System.Drawing.Point(152, 176)
        Me.lbl_tbpm.Name = "lbl_tbpm"
        Me.lbl_tbpm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_tbpm.Size = New System.Drawing.Size(35, 16)
        Me.lbl_tbpm.TabIndex = 34
        Me.lbl_tbpm.Text = "BPM :"
        '
        'lbl_tit1
        '
        Me.lbl_tit1.AutoSize = True
        Me.lbl_tit1.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_tit1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_tit1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_tit1.Location = New System.Drawing.Point(8, 259)
        Me.lbl_tit1.Name = "lbl_tit1"
        Me.lbl_tit1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_tit1.Size = New System.Drawing.Size(206, 16)
        Me.lbl_tit1.TabIndex = 32
        Me.lbl_tit1.Text = "Description de la catégorie de musique :"
        '
        'lbl_toal
        '
        Me.lbl_toal.AutoSize = True
        Me.lbl_toal.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_toal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_toal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_toal.Location = New System.Drawing.Point(8, 136)
        Me.lbl_toal.Name = "lbl_toal"
        Me.lbl_toal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_toal.Size = New System.Drawing.Size(88, 16)
        Me.lbl_toal.TabIndex = 30
        Me.lbl_toal.Text = "Album d'origine :"
        '
        'lbl_sstite
        '
        Me.lbl_sstite.AutoSize = True
        Me.lbl_sstite.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_sstite.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_sstite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_sstite.Location = New System.Drawing.Point(8, 56)
        Me.lbl_sstite.Name = "lbl_sstite"
        Me.lbl_sstite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_sstite.Size = New System.Drawing.Size(59, 16)
        Me.lbl_sstite.TabIndex = 28
        Me.lbl_sstite.Text = "Sous-titre :"
        '
        'lbl_genre
        '
        Me.lbl_genre.AutoSize = True
        Me.lbl_genre.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_genre.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_genre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_genre.Location = New System.Drawing.Point(8, 216)
        Me.lbl_genre.Name = "lbl_genre"
        Me.lbl_genre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_genre.Size = New System.Drawing.Size(42, 16)
        Me.lbl_genre.TabIndex = 23
        Me.lbl_genre.Text = "Genre :"
        '
        'lbl_track
        '
        Me.lbl_track.AutoSize = True
        Me.lbl_track.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_track.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_track.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_track.Location = New System.Drawing.Point(80, 176)
        Me.lbl_track.Name = "lbl_track"
        Me.lbl_track.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_track.Size = New System.Drawing.Size(49, 16)
        Me.lbl_track.TabIndex = 21
        Me.lbl_track.Text = "Piste n° :"
        '
        'lbl_Titre
        '
        Me.lbl_Titre.AutoSize = True
        Me.lbl_Titre.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Titre.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Titre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Titre.Location = New System.Drawing.Point(8, 16)
        Me.lbl_Titre.Name = "lbl_Titre"
        Me.lbl_Titre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Titre.Size = New System.Drawing.Size(33, 16)
        Me.lbl_Titre.TabIndex = 15
        Me.lbl_Titre.Text = "Titre :"
        '
        'lbl_Année
        '
        Me.lbl_Année.AutoSize = True
        Me.lbl_Année.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Année.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Année.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Année.Location = New System.Drawing.Point(8, 176)
        Me.lbl_Année.Name = "lbl_Année"
        Me.lbl_Année.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Année.Size = New System.Drawing.Size(43, 16)
        Me.lbl_Année.TabIndex = 14
        Me.lbl_Année.Text = "Année :"
        '
        'lbl_Album
        '
        Me.lbl_Album.AutoSize = True
        Me.lbl_Album.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Album.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Album.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Album.Location = New System.Drawing.Point(8, 96)
        Me.lbl_Album.Name = "lbl_Album"
        Me.lbl_Album.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Album.Size = New System.Drawing.Size(43, 16)
        Me.lbl_Album.TabIndex = 13
        Me.lbl_Album.Text = "Album :"
        '
        'frame_image
        '
        Me.frame_image.BackColor = System.Drawing.SystemColors.Control
        Me.frame_image.Controls.Add(Me.Cmd_SaveImage)
        Me.frame_image.Controls.Add(Me.cmd_supprime_image)
        Me.frame_image.Controls.Add(Me.cmd_ajoute_image)
        Me.frame_image.Controls.Add(Me.Combo_typeimage)
        Me.frame_image.Controls.Add(Me.txt_description)
        Me.frame_image.Controls.Add(Me.ScrollImage)
        Me.frame_image.Controls.Add(Me.Label1)
        Me.frame_image.Controls.Add(Me.lbl_fixe_descr)
        Me.frame_image.Controls.Add(Me.Lbl_num_image)
        Me.frame_image.Controls.Add(Me.pict_Apic)
        Me.frame_image.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame_image.Location = New System.Drawing.Point(16, 40)
        Me.frame_image.Name = "frame_image"
        Me.frame_image.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame_image.Size = New System.Drawing.Size(401, 417)
        Me.frame_image.TabIndex = 16
        Me.frame_image.TabStop = False
        Me.frame_image.Text = "Images encapsulées"
        '
        'Cmd_SaveImage
        '
        Me.Cmd_SaveImage.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_SaveImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_SaveImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_SaveImage.Location = New System.Drawing.Point(264, 368)
        Me.Cmd_SaveImage.Name = "Cmd_SaveImage"
        Me.Cmd_SaveImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_SaveImage.Size = New System.Drawing.Size(113, 25)
        Me.Cmd_SaveImage.TabIndex = 22
        Me.Cmd_SaveImage.Text = "Sauver l'image"
        '
        'cmd_supprime_image
        '
        Me.cmd_supprime_image.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_supprime_image.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_supprime_image.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_supprime_image.Location = New System.Drawing.Point(144, 368)
        Me.cmd_supprime_image.Name = "cmd_supprime_image"
        Me.cmd_supprime_image.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_supprime_image.Size = New System.Drawing.Size(105, 25)
        Me.cmd_supprime_image.TabIndex = 12
        Me.cmd_supprime_image.Text = "Supprimer l'image"
        '
        'cmd_ajoute_image
        '
        Me.cmd_ajoute_image.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ajoute_image.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ajoute_image.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ajoute_image.Location = New System.Drawing.Point(16, 368)
        Me.cmd_ajoute_image.Name = "cmd_ajoute_image"
        Me.cmd_ajoute_image.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ajoute_image.Size = New System.Drawing.Size(113, 25)
        Me.cmd_ajoute_image.TabIndex = 11
        Me.cmd_ajoute_image.Text = "Ajouter une image"
        '
        'Combo_typeimage
        '
        Me.Combo_typeimage.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_typeimage.Cursor = System.Windows.Forms.Cursors.Default
        Me.Combo_typeimage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_typeimage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo_typeimage.Items.AddRange(New Object() {"Autre", "Icône 32x32 (png)", "Autre icône", "Pochette (devant)", "Pochette (derričre)", "Leaflet Page", "Media", "Artiste principal", "Artiste", "Conductor", "Groupe/Orchestre", "Compositeur", "Parolier", "Lieu d'enregistrement", "Pendant l'enregistrement", "Pendant la représentation", "Capture de Clip", "A bright Colour Fish", "Illustration", "Logo du groupe/artiste", "Logo du studio"})
        Me.Combo_typeimage.Location = New System.Drawing.Point(88, 280)
        Me.Combo_typeimage.Name = "Combo_typeimage"
        Me.Combo_typeimage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Combo_typeimage.Size = New System.Drawing.Size(289, 21)
        Me.Combo_typeimage.TabIndex = 10
        '
        'txt_description
        '
        Me.txt_description.AcceptsReturn = True
        Me.txt_description.AutoSize = False
        Me.txt_description.BackColor = System.Drawing.SystemColors.Window
        Me.txt_description.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_description.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_description.Location = New System.Drawing.Point(88, 248)
        Me.txt_description.MaxLength = 0
        Me.txt_description.Name = "txt_description"
        Me.txt_description.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_description.Size = New System.Drawing.Size(289, 19)
        Me.txt_description.TabIndex = 9
        Me.txt_description.Text = ""
        '
        'ScrollImage
        '
        Me.ScrollImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.ScrollImage.LargeChange = 1
        Me.ScrollImage.Location = New System.Drawing.Point(16, 336)
        Me.ScrollImage.Maximum = 2
        Me.ScrollImage.Name = "ScrollImage"
        Me.ScrollImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ScrollImage.Size = New System.Drawing.Size(361, 17)
        Me.ScrollImage.TabIndex = 17
        Me.ScrollImage.TabStop = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 284)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(78, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Type d'image :"
        '
        'lbl_fixe_descr
        '
        Me.lbl_fixe_descr.AutoSize = True
        Me.lbl_fixe_descr.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_fixe_descr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_fixe_descr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_fixe_descr.Location = New System.Drawing.Point(26, 250)
        Me.lbl_fixe_descr.Name = "lbl_fixe_descr"
        Me.lbl_fixe_descr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_fixe_descr.Size = New System.Drawing.Size(67, 16)
        Me.lbl_fixe_descr.TabIndex = 19
        Me.lbl_fixe_descr.Text = "Description :"
        '
        'Lbl_num_image
        '
        Me.Lbl_num_image.AutoSize = True
        Me.Lbl_num_image.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_num_image.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_num_image.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_num_image.Location = New System.Drawing.Point(16, 320)
        Me.Lbl_num_image.Name = "Lbl_num_image"
        Me.Lbl_num_image.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_num_image.Size = New System.Drawing.Size(49, 16)
        Me.Lbl_num_image.TabIndex = 18
        Me.Lbl_num_image.Text = "Image n°"
        '
        'pict_Apic
        '
        Me.pict_Apic.Cursor = System.Windows.Forms.Cursors.Default
        Me.pict_Apic.Location = New System.Drawing.Point(16, 24)
        Me.pict_Apic.Name = "pict_Apic"
        Me.pict_Apic.Size = New System.Drawing.Size(369, 217)
        Me.pict_Apic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pict_Apic.TabIndex = 23
        Me.pict_Apic.TabStop = False
        '
        'FrameArtiste
        '
        Me.FrameArtiste.BackColor = System.Drawing.SystemColors.Control
        Me.FrameArtiste.Controls.Add(Me.txt_woas)
        Me.FrameArtiste.Controls.Add(Me.txt_woar)
        Me.FrameArtiste.Controls.Add(Me.txt_woaf)
        Me.FrameArtiste.Controls.Add(Me.txt_tcom)
        Me.FrameArtiste.Controls.Add(Me.txt_toly)
        Me.FrameArtiste.Controls.Add(Me.txt_text)
        Me.FrameArtiste.Controls.Add(Me.txt_tope)
        Me.FrameArtiste.Controls.Add(Me.txt_tpe3)
        Me.FrameArtiste.Controls.Add(Me.txt_tpe2)
        Me.FrameArtiste.Controls.Add(Me.txt_Artiste)
        Me.FrameArtiste.Controls.Add(Me.lbl_woas)
        Me.FrameArtiste.Controls.Add(Me.lbl_woar)
        Me.FrameArtiste.Controls.Add(Me.lbl_woaf)
        Me.FrameArtiste.Controls.Add(Me.lbl_tcom)
        Me.FrameArtiste.Controls.Add(Me.lbl_toly)
        Me.FrameArtiste.Controls.Add(Me.lbl_text)
        Me.FrameArtiste.Controls.Add(Me.lbl_tope)
        Me.FrameArtiste.Controls.Add(Me.lbl_tpe3)
        Me.FrameArtiste.Controls.Add(Me.lbl_tpe2)
        Me.FrameArtiste.Controls.Add(Me.lbl_Artiste)
        Me.FrameArtiste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameArtiste.Location = New System.Drawing.Point(16, 40)
        Me.FrameArtiste.Name = "FrameArtiste"
        Me.FrameArtiste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameArtiste.Size = New System.Drawing.Size(401, 417)
        Me.FrameArtiste.TabIndex = 24
        Me.FrameArtiste.TabStop = False
        Me.FrameArtiste.Text = "Informations sur l'artiste"
        '
        'txt_woas
        '
        Me.txt_woas.AcceptsReturn = True
        Me.txt_woas.AutoSize = False
        Me.txt_woas.BackColor = System.Drawing.SystemColors.Window
        Me.txt_woas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_woas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_woas.Location = New System.Drawing.Point(8, 392)
        Me.txt_woas.MaxLength = 0
        Me.txt_woas.Name = "txt_woas"
        Me.txt_woas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_woas.Size = New System.Drawing.Size(385, 19)
        Me.txt_woas.TabIndex = 57
        Me.txt_woas.Text = ""
        '
        'txt_woar
        '
        Me.txt_woar.AcceptsReturn = True
        Me.txt_woar.AutoSize = False
        Me.txt_woar.BackColor = System.Drawing.SystemColors.Window
        Me.txt_woar.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_woar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_woar.Location = New System.Drawing.Point(8, 352)
        Me.txt_woar.MaxLength = 0
        Me.txt_woar.Name = "txt_woar"
        Me.txt_woar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_woar.Size = New System.Drawing.Size(385, 19)
        Me.txt_woar.TabIndex = 55
        Me.txt_woar.Text = ""
        '
        'txt_woaf
        '
        Me.txt_woaf.AcceptsReturn = True
        Me.txt_woaf.AutoSize = False
        Me.txt_woaf.BackColor = System.Drawing.SystemColors.Window
        Me.txt_woaf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_woaf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_woaf.Location = New System.Drawing.Point(8, 312)
        Me.txt_woaf.MaxLength = 0
        Me.txt_woaf.Name = "txt_woaf"
        Me.txt_woaf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_woaf.Size = New System.Drawing.Size(385, 19)
        Me.txt_woaf.TabIndex = 53
        Me.txt_woaf.Text = ""
        '
        'txt_tcom
        '
        Me.txt_tcom.AcceptsReturn = True
        Me.txt_tcom.AutoSize = False
        Me.txt_tcom.BackColor = System.Drawing.SystemColors.Window
        Me.txt_tcom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_tcom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_tcom.Location = New System.Drawing.Point(8, 272)
        Me.txt_tcom.MaxLength = 0
        Me.txt_tcom.Name = "txt_tcom"
        Me.txt_tcom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_tcom.Size = New System.Drawing.Size(385, 19)
        Me.txt_tcom.TabIndex = 51
        Me.txt_tcom.Text = ""
        '
        'txt_toly
        '
        Me.txt_toly.AcceptsReturn = True
        Me.txt_toly.AutoSize = False
        Me.txt_toly.BackColor = System.Drawing.SystemColors.Window
        Me.txt_toly.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_toly.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_toly.Location = New System.Drawing.Point(8, 232)
        Me.txt_toly.MaxLength = 0
        Me.txt_toly.Name = "txt_toly"
        Me.txt_toly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_toly.Size = New System.Drawing.Size(385, 19)
        Me.txt_toly.TabIndex = 49
        Me.txt_toly.Text = ""
        '
        'txt_text
        '
        Me.txt_text.AcceptsReturn = True
        Me.txt_text.AutoSize = False
        Me.txt_text.BackColor = System.Drawing.SystemColors.Window
        Me.txt_text.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_text.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_text.Location = New System.Drawing.Point(8, 192)
        Me.txt_text.MaxLength = 0
        Me.txt_text.Name = "txt_text"
        Me.txt_text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_text.Size = New System.Drawing.Size(385, 19)
        Me.txt_text.TabIndex = 47
        Me.txt_text.Text = ""
        '
        'txt_tope
        '
        Me.txt_tope.AcceptsReturn = True
        Me.txt_tope.AutoSize = False
        Me.txt_tope.BackColor = System.Drawing.SystemColors.Window
        Me.txt_tope.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_tope.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_tope.Location = New System.Drawing.Point(8, 152)
        Me.txt_tope.MaxLength = 0
        Me.txt_tope.Name = "txt_tope"
        Me.txt_tope.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_tope.Size = New System.Drawing.Size(385, 19)
        Me.txt_tope.TabIndex = 45
        Me.txt_tope.Text = ""
        '
        'txt_tpe3
        '
        Me.txt_tpe3.AcceptsReturn = True
        Me.txt_tpe3.AutoSize = False
        Me.txt_tpe3.BackColor = System.Drawing.SystemColors.Window
        Me.txt_tpe3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_tpe3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_tpe3.Location = New System.Drawing.Point(8, 112)
        Me.txt_tpe3.MaxLength = 0
        Me.txt_tpe3.Name = "txt_tpe3"
        Me.txt_tpe3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_tpe3.Size = New System.Drawing.Size(385, 19)
        Me.txt_tpe3.TabIndex = 43
        Me.txt_tpe3.Text = ""
        '
        'txt_tpe2
        '
        Me.txt_tpe2.AcceptsReturn = True
        Me.txt_tpe2.AutoSize = False
        Me.txt_tpe2.BackColor = System.Drawing.SystemColors.Window
        Me.txt_tpe2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_tpe2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_tpe2.Location = New System.Drawing.Point(8, 72)
        Me.txt_tpe2.MaxLength = 0
        Me.txt_tpe2.Name = "txt_tpe2"
        Me.txt_tpe2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_tpe2.Size = New System.Drawing.Size(385, 19)
        Me.txt_tpe2.TabIndex = 41
        Me.txt_tpe2.Text = ""
        '
        'txt_Artiste
        '
        Me.txt_Artiste.AcceptsReturn = True
        Me.txt_Artiste.AutoSize = False
        Me.txt_Artiste.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Artiste.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Artiste.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Artiste.Location = New System.Drawing.Point(8, 32)
        Me.txt_Artiste.MaxLength = 0
        Me.txt_Artiste.Name = "txt_Artiste"
        Me.txt_Artiste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Artiste.Size = New System.Drawing.Size(385, 19)
        Me.txt_Artiste.TabIndex = 25
        Me.txt_Artiste.Text = ""
        '
        'lbl_woas
        '
        Me.lbl_woas.AutoSize = True
        Me.lbl_woas.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_woas.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_woas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_woas.Location = New System.Drawing.Point(8, 376)
        Me.lbl_woas.Name = "lbl_woas"
        Me.lbl_woas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_woas.Size = New System.Drawing.Size(121, 16)
        Me.lbl_woas.TabIndex = 58
        Me.lbl_woas.Text = "Source audio officielle :"
        '
        'lbl_woar
        '
        Me.lbl_woar.AutoSize = True
        Me.lbl_woar.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_woar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_woar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_woar.Location = New System.Drawing.Point(8, 336)
        Me.lbl_woar.Name = "lbl_woar"
        Me.lbl_woar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_woar.Size = New System.Drawing.Size(85, 16)
        Me.lbl_woar.TabIndex = 56
        Me.lbl_woar.Text = "Site de l'Artiste :"
        '
        'lbl_woaf
        '
        Me.lbl_woaf.AutoSize = True
        Me.lbl_woaf.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_woaf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_woaf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_woaf.Location = New System.Drawing.Point(8, 296)
        Me.lbl_woaf.Name = "lbl_woaf"
        Me.lbl_woaf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_woaf.Size = New System.Drawing.Size(130, 16)
        Me.lbl_woaf.TabIndex = 54
        Me.lbl_woaf.Text = "Infos sur le fichier audio :"
        '
        'lbl_tcom
        '
        Me.lbl_tcom.AutoSize = True
        Me.lbl_tcom.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_tcom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_tcom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_tcom.Location = New System.Drawing.Point(8, 256)
        Me.lbl_tcom.Name = "lbl_tcom"
        Me.lbl_tcom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_tcom.Size = New System.Drawing.Size(75, 16)
        Me.lbl_tcom.TabIndex = 52
        Me.lbl_tcom.Text = "Compositeur :"
        '
        'lbl_toly
        '
        Me.lbl_toly.AutoSize = True
        Me.lbl_toly.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_toly.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_toly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_toly.Location = New System.Drawing.Point(8, 216)
        Me.lbl_toly.Name = "lbl_toly"
        Me.lbl_toly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_toly.Size = New System.Drawing.Size(95, 16)
        Me.lbl_toly.TabIndex = 50
        Me.lbl_toly.Text = "Parolier d'origine :"
        '
        'lbl_text
        '
        Me.lbl_text.AutoSize = True
        Me.lbl_text.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_text.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_text.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_text.Location = New System.Drawing.Point(8, 176)
        Me.lbl_text.Name = "lbl_text"
        Me.lbl_text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_text.Size = New System.Drawing.Size(49, 16)
        Me.lbl_text.TabIndex = 48
        Me.lbl_text.Text = "Parolier :"
        '
        'lbl_tope
        '
        Me.lbl_tope.AutoSize = True
        Me.lbl_tope.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_tope.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_tope.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_tope.Location = New System.Drawing.Point(8, 136)
        Me.lbl_tope.Name = "lbl_tope"
        Me.lbl_tope.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_tope.Size = New System.Drawing.Size(88, 16)
        Me.lbl_tope.TabIndex = 46
        Me.lbl_tope.Text = "Artiste d'origine :"
        '
        'lbl_tpe3
        '
        Me.lbl_tpe3.AutoSize = True
        Me.lbl_tpe3.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_tpe3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_tpe3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_tpe3.Location = New System.Drawing.Point(8, 96)
        Me.lbl_tpe3.Name = "lbl_tpe3"
        Me.lbl_tpe3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_tpe3.Size = New System.Drawing.Size(93, 16)
        Me.lbl_tpe3.TabIndex = 44
        Me.lbl_tpe3.Text = "Chef d'orchestre :"
        '
        'lbl_tpe2
        '
        Me.lbl_tpe2.AutoSize = True
        Me.lbl_tpe2.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_tpe2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_tpe2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_tpe2.Location = New System.Drawing.Point(8, 56)
        Me.lbl_tpe2.Name = "lbl_tpe2"
        Me.lbl_tpe2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_tpe2.Size = New System.Drawing.Size(114, 16)
        Me.lbl_tpe2.TabIndex = 42
        Me.lbl_tpe2.Text = "Orchestre ou groupe :"
        '
        'lbl_Artiste
        '
        Me.lbl_Artiste.AutoSize = True
        Me.lbl_Artiste.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Artiste.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Artiste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Artiste.Location = New System.Drawing.Point(8, 16)
        Me.lbl_Artiste.Name = "lbl_Artiste"
        Me.lbl_Artiste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Artiste.Size = New System.Drawing.Size(42, 16)
        Me.lbl_Artiste.TabIndex = 26
        Me.lbl_Artiste.Text = "Artiste :"
        '
        'frame_commentaires
        '
        Me.frame_commentaires.BackColor = System.Drawing.SystemColors.Control
        Me.frame_commentaires.Controls.Add(Me.cmd_suppr_COMM)
        Me.frame_commentaires.Controls.Add(Me.cmd_ajoute_COMM)
        Me.frame_commentaires.Controls.Add(Me.ScrollCOMM)
        Me.frame_commentaires.Controls.Add(Me.txt_COMM)
        Me.frame_commentaires.Controls.Add(Me.Combo_COMM)
        Me.frame_commentaires.Controls.Add(Me.lbl_num_commentaires)
        Me.frame_commentaires.Controls.Add(Me.lbl_COMM_lng)
        Me.frame_commentaires.Controls.Add(Me.lbl_COMM)
        Me.frame_commentaires.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame_commentaires.Location = New System.Drawing.Point(16, 40)
        Me.frame_commentaires.Name = "frame_commentaires"
        Me.frame_commentaires.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame_commentaires.Size = New System.Drawing.Size(401, 417)
        Me.frame_commentaires.TabIndex = 60
        Me.frame_commentaires.TabStop = False
        Me.frame_commentaires.Text = "Commentaires"
        '
        'cmd_suppr_COMM
        '
        Me.cmd_suppr_COMM.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_suppr_COMM.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_suppr_COMM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_suppr_COMM.Location = New System.Drawing.Point(208, 384)
        Me.cmd_suppr_COMM.Name = "cmd_suppr_COMM"
        Me.cmd_suppr_COMM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_suppr_COMM.Size = New System.Drawing.Size(169, 25)
        Me.cmd_suppr_COMM.TabIndex = 73
        Me.cmd_suppr_COMM.Text = "Supprimer des Commentaires"
        '
        'cmd_ajoute_COMM
        '
        Me.cmd_ajoute_COMM.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ajoute_COMM.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ajoute_COMM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ajoute_COMM.Location = New System.Drawing.Point(16, 384)
        Me.cmd_ajoute_COMM.Name = "cmd_ajoute_COMM"
        Me.cmd_ajoute_COMM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ajoute_COMM.Size = New System.Drawing.Size(169, 25)
        Me.cmd_ajoute_COMM.TabIndex = 72
        Me.cmd_ajoute_COMM.Text = "Ajouter des Commentaires"
        '
        'ScrollCOMM
        '
        Me.ScrollCOMM.Cursor = System.Windows.Forms.Cursors.Default
        Me.ScrollCOMM.LargeChange = 1
        Me.ScrollCOMM.Location = New System.Drawing.Point(16, 352)
        Me.ScrollCOMM.Maximum = 32767
        Me.ScrollCOMM.Name = "ScrollCOMM"
        Me.ScrollCOMM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ScrollCOMM.Size = New System.Drawing.Size(361, 17)
        Me.ScrollCOMM.TabIndex = 71
        Me.ScrollCOMM.TabStop = True
        '
        'txt_COMM
        '
        Me.txt_COMM.AcceptsReturn = True
        Me.txt_COMM.AutoSize = False
        Me.txt_COMM.BackColor = System.Drawing.SystemColors.Window
        Me.txt_COMM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_COMM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_COMM.Location = New System.Drawing.Point(16, 80)
        Me.txt_COMM.MaxLength = 0
        Me.txt_COMM.Multiline = True
        Me.txt_COMM.Name = "txt_COMM"
        Me.txt_COMM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_COMM.Size = New System.Drawing.Size(361, 249)
        Me.txt_COMM.TabIndex = 70
        Me.txt_COMM.Text = ""
        '
        'Combo_COMM
        '
        Me.Combo_COMM.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_COMM.Cursor = System.Windows.Forms.Cursors.Default
        Me.Combo_COMM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo_COMM.Location = New System.Drawing.Point(16, 40)
        Me.Combo_COMM.Name = "Combo_COMM"
        Me.Combo_COMM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Combo_COMM.Size = New System.Drawing.Size(361, 21)
        Me.Combo_COMM.TabIndex = 69
        '
        'lbl_num_commentaires
        '
        Me.lbl_num_commentaires.AutoSize = True
        Me.lbl_num_commentaires.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_num_commentaires.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_num_commentaires.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_num_commentaires.Location = New System.Drawing.Point(16, 336)
        Me.lbl_num_commentaires.Name = "lbl_num_commentaires"
        Me.lbl_num_commentaires.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_num_commentaires.Size = New System.Drawing.Size(92, 16)
        Me.lbl_num_commentaires.TabIndex = 76
        Me.lbl_num_commentaires.Text = "Commentaires n°"
        '
        'lbl_COMM_lng
        '
        Me.lbl_COMM_lng.AutoSize = True
        Me.lbl_COMM_lng.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_COMM_lng.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_COMM_lng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_COMM_lng.Location = New System.Drawing.Point(16, 24)
        Me.lbl_COMM_lng.Name = "lbl_COMM_lng"
        Me.lbl_COMM_lng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_COMM_lng.Size = New System.Drawing.Size(48, 16)
        Me.lbl_COMM_lng.TabIndex = 75
        Me.lbl_COMM_lng.Text = "Langue :"
        '
        'lbl_COMM
        '
        Me.lbl_COMM.AutoSize = True
        Me.lbl_COMM.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_COMM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_COMM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_COMM.Location = New System.Drawing.Point(16, 64)
        Me.lbl_COMM.Name = "lbl_COMM"
        Me.lbl_COMM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_COMM.Size = New System.Drawing.Size(84, 16)
        Me.lbl_COMM.TabIndex = 74
        Me.lbl_COMM.Text = "Commentaires :"
        '
        'frame_parole
        '
        Me.frame_parole.BackColor = System.Drawing.SystemColors.Control
        Me.frame_parole.Controls.Add(Me.Combo_USLT)
        Me.frame_parole.Controls.Add(Me.txt_USLT)
        Me.frame_parole.Controls.Add(Me.ScrollParoles)
        Me.frame_parole.Controls.Add(Me.cmd_ajoute_parole)
        Me.frame_parole.Controls.Add(Me.cmd_suppr_paroles)
        Me.frame_parole.Controls.Add(Me.lbl_USLT)
        Me.frame_parole.Controls.Add(Me.lbl_USLT_lng)
        Me.frame_parole.Controls.Add(Me.lbl_num_parole)
        Me.frame_parole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame_parole.Location = New System.Drawing.Point(16, 40)
        Me.frame_parole.Name = "frame_parole"
        Me.frame_parole.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame_parole.Size = New System.Drawing.Size(401, 417)
        Me.frame_parole.TabIndex = 59
        Me.frame_parole.TabStop = False
        Me.frame_parole.Text = "Paroles"
        '
        'Combo_USLT
        '
        Me.Combo_USLT.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_USLT.Cursor = System.Windows.Forms.Cursors.Default
        Me.Combo_USLT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo_USLT.Location = New System.Drawing.Point(16, 40)
        Me.Combo_USLT.Name = "Combo_USLT"
        Me.Combo_USLT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Combo_USLT.Size = New System.Drawing.Size(361, 21)
        Me.Combo_USLT.TabIndex = 66
        '
        'txt_USLT
        '
        Me.txt_USLT.AcceptsReturn = True
        Me.txt_USLT.AutoSize = False
        Me.txt_USLT.BackColor = System.Drawing.SystemColors.Window
        Me.txt_USLT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_USLT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_USLT.Location = New System.Drawing.Point(16, 80)
        Me.txt_USLT.MaxLength = 0
        Me.txt_USLT.Multiline = True
        Me.txt_USLT.Name = "txt_USLT"
        Me.txt_USLT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_USLT.Size = New System.Drawing.Size(361, 249)
        Me.txt_USLT.TabIndex = 65
        Me.txt_USLT.Text = ""
        '
        'ScrollParoles
        '
        Me.ScrollParoles.Cursor = System.Windows.Forms.Cursors.Default
        Me.ScrollParoles.LargeChange = 1
        Me.ScrollParoles.Location = New System.Drawing.Point(16, 352)
        Me.ScrollParoles.Maximum = 32767
        Me.ScrollParoles.Name = "ScrollParoles"
        Me.ScrollParoles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ScrollParoles.Size = New System.Drawing.Size(361, 17)
        Me.ScrollParoles.TabIndex = 63
        Me.ScrollParoles.TabStop = True
        '
        'cmd_ajoute_parole
        '
        Me.cmd_ajoute_parole.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ajoute_parole.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ajoute_parole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ajoute_parole.Location = New System.Drawing.Point(16, 384)
        Me.cmd_ajoute_parole.Name = "cmd_ajoute_parole"
        Me.cmd_ajoute_parole.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ajoute_parole.Size = New System.Drawing.Size(169, 25)
        Me.cmd_ajoute_parole.TabIndex = 62
        Me.cmd_ajoute_parole.Text = "Ajouter des paroles"
        '
        'cmd_suppr_paroles
        '
        Me.cmd_suppr_paroles.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_suppr_paroles.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_suppr_paroles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_suppr_paroles.Location = New System.Drawing.Point(208, 384)
        Me.cmd_suppr_paroles.Name = "cmd_suppr_paroles"
        Me.cmd_suppr_paroles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_suppr_paroles.Size = New System.Drawing.Size(169, 25)
        Me.cmd_suppr_paroles.TabIndex = 61
        Me.cmd_suppr_paroles.Text = "Supprimer des paroles"
        '
        'lbl_USLT
        '
        Me.lbl_USLT.AutoSize = True
        Me.lbl_USLT.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_USLT.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_USLT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_USLT.Location = New System.Drawing.Point(16, 64)
        Me.lbl_USLT.Name = "lbl_USLT"
        Me.lbl_USLT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_USLT.Size = New System.Drawing.Size(49, 16)
        Me.lbl_USLT.TabIndex = 68
        Me.lbl_USLT.Text = "Paroles :"
        '
        'lbl_USLT_lng
        '
        Me.lbl_USLT_lng.AutoSize = True
        Me.lbl_USLT_lng.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_USLT_lng.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_USLT_lng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_USLT_lng.Location = New System.Drawing.Point(16, 24)
        Me.lbl_USLT_lng.Name = "lbl_USLT_lng"
        Me.lbl_USLT_lng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_USLT_lng.Size = New System.Drawing.Size(48, 16)
        Me.lbl_USLT_lng.TabIndex = 67
        Me.lbl_USLT_lng.Text = "Langue :"
        '
        'lbl_num_parole
        '
        Me.lbl_num_parole.AutoSize = True
        Me.lbl_num_parole.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_num_parole.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_num_parole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_num_parole.Location = New System.Drawing.Point(16, 336)
        Me.lbl_num_parole.Name = "lbl_num_parole"
        Me.lbl_num_parole.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_num_parole.Size = New System.Drawing.Size(56, 16)
        Me.lbl_num_parole.TabIndex = 64
        Me.lbl_num_parole.Text = "Paroles n°"
        '
        'Tabulations
        '
        Me.Tabulations.Controls.Add(Me.TabPageInfopiste)
        Me.Tabulations.Controls.Add(Me.TabPageInfoartiste)
        Me.Tabulations.Controls.Add(Me.TabPageComment)
        Me.Tabulations.Controls.Add(Me.TabPageParoles)
        Me.Tabulations.Controls.Add(Me.TabPageImages)
        Me.Tabulations.Location = New System.Drawing.Point(8, 8)
        Me.Tabulations.Name = "Tabulations"
        Me.Tabulations.SelectedIndex = 0
        Me.Tabulations.Size = New System.Drawing.Size(424, 456)
        Me.Tabulations.TabIndex = 61
        '
        'TabPageInfoartiste
        '
        Me.TabPageInfoartiste.Location = New System.Drawing.Point(4, 22)
        Me.TabPageInfoartiste.Name = "TabPageInfoartiste"
        Me.TabPageInfoartiste.Size = New System.Drawing.Size(416, 430)
        Me.TabPageInfoartiste.TabIndex = 1
        Me.TabPageInfoartiste.Text = "Informations sur l'artiste"
        '
        'TabPageComment
        '
        Me.TabPageComment.Location = New System.Drawing.Point(4, 22)
        Me.TabPageComment.Name = "TabPageComment"
        Me.TabPageComment.Size = New System.Drawing.Size(416, 430)
        Me.TabPageComment.TabIndex = 2
        Me.TabPageComment.Text = "Commentaires"
        '
        'TabPageParoles
        '
        Me.TabPageParoles.Location = New System.Drawing.Point(4, 22)
        Me.TabPageParoles.Name = "TabPageParoles"
        Me.TabPageParoles.Size = New System.Drawing.Size(416, 430)
        Me.TabPageParoles.TabIndex = 3
        Me.TabPageParoles.Text = "Paroles"
        '
        'TabPageImages
        '
        Me.TabPageImages.Location = New System.Drawing.Point(4, 22)
        Me.TabPageImages.Name = "TabPageImages"
        Me.TabPageImages.Size = New System.Drawing.Size(416, 430)
        Me.TabPageImages.TabIndex = 4
        Me.TabPageImages.Text = "Images"
        '
        'TabPageInfopiste
        '
        Me.TabPageInfopiste.Location = New System.Drawing.Point(4, 22)
        Me.TabPageInfopiste.Name = "TabPageInfopiste"
        Me.TabPageInfopiste.Size = New System.Drawing.Size(416, 430)
        Me.TabPageInfopiste.TabIndex = 0
        Me.TabPageInfopiste.Text = "Informations sur la piste"
        '
        'fdSave
        '
        Me.fdSave.FileName = "doc1"
        '
        'FrmId3
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(442, 501)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Frame_general)
        Me.Controls.Add(Me.frame_image)
        Me.Controls.Add(Me.FrameArtiste)
        Me.Controls.Add(Me.frame_commentaires)
        Me.Controls.Add(Me.frame_parole)
        Me.Controls.Add(Me.Tabulations)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmId3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Id3v2 Tag"
        Me.Frame_general.ResumeLayout(False)
        Me.frame_image.ResumeLayout(False)
        Me.FrameArtiste.ResumeLayout(False)
        Me.frame_commentaires.ResumeLayout(False)
        Me.frame_parole.ResumeLayout(False)
        Me.Tabulations.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class

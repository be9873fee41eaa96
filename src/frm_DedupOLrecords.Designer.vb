<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DedupOLrecords
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_DedupOLrecords))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnAbout = New System.Windows.Forms.Button()
        Me.btnStartOver = New System.Windows.Forms.Button()
        Me.btnDeleteData = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnReadData = New System.Windows.Forms.Button()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.btnAddJunkFile = New System.Windows.Forms.Button()
        Me.btnCheckJunkFile = New System.Windows.Forms.Button()
        Me.btnClearJunkFields = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.rdoJustDuplicateDomains = New System.Windows.Forms.RadioButton()
        Me.rdoJustRelatedDomains = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnApplyLanguage = New System.Windows.Forms.Button()
        Me.txtJunkFileIn = New System.Windows.Forms.TextBox()
        Me.txtJunkFileOut = New System.Windows.Forms.TextBox()
        Me.rdbAny = New System.Windows.Forms.RadioButton()
        Me.rdbFirst = New System.Windows.Forms.RadioButton()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.rdbLast = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdbUseCheckedDataRec = New System.Windows.Forms.RadioButton()
        Me.txtAny = New System.Windows.Forms.TextBox()
        Me.BtAboutBox = New btAbout.btAboutBox()
        Me.grpOptions = New System.Windows.Forms.GroupBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.chkUsePermPickList = New System.Windows.Forms.CheckBox()
        Me.chkIncludeSubFolder = New System.Windows.Forms.CheckBox()
        Me.txtHeader = New System.Windows.Forms.TextBox()
        Me.PictureBox26 = New System.Windows.Forms.PictureBox()
        Me.PictureBox27 = New System.Windows.Forms.PictureBox()
        Me.picStartOver = New System.Windows.Forms.PictureBox()
        Me.picDeleteData = New System.Windows.Forms.PictureBox()
        Me.picReadData = New System.Windows.Forms.PictureBox()
        Me.lstOLrecords = New System.Windows.Forms.CheckedListBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.picSpin = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.picAddJunkFile = New System.Windows.Forms.PictureBox()
        Me.picClearJunkFields = New System.Windows.Forms.PictureBox()
        Me.picCheckJunkFile = New System.Windows.Forms.PictureBox()
        Me.conMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuOptions = New System.Windows.Forms.MenuItem()
        Me.mnuCheck4Updates = New System.Windows.Forms.MenuItem()
        Me.mnuSetAutoUpdateCheck = New System.Windows.Forms.MenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStartOver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDeleteData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picReadData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.picSpin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAddJunkFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picClearJunkFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCheckJunkFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "task.gif")
        Me.ImageList1.Images.SetKeyName(1, "Draft.ico")
        Me.ImageList1.Images.SetKeyName(2, "DeletedItems.ico")
        Me.ImageList1.Images.SetKeyName(3, "SenItems.ico")
        Me.ImageList1.Images.SetKeyName(4, "journal.gif")
        Me.ImageList1.Images.SetKeyName(5, "Junk.ico")
        Me.ImageList1.Images.SetKeyName(6, "calfolder.gif")
        Me.ImageList1.Images.SetKeyName(7, "contact.gif")
        Me.ImageList1.Images.SetKeyName(8, "notes.gif")
        Me.ImageList1.Images.SetKeyName(9, "Outbox.ico")
        Me.ImageList1.Images.SetKeyName(10, "Inbox.ico")
        Me.ImageList1.Images.SetKeyName(11, "SearchFolder.ico")
        Me.ImageList1.Images.SetKeyName(12, "folderlist.gif")
        Me.ImageList1.Images.SetKeyName(13, "arrow51r.gif")
        Me.ImageList1.Images.SetKeyName(14, "OL.gif")
        '
        'btnAbout
        '
        Me.btnAbout.BackColor = System.Drawing.SystemColors.Control
        Me.btnAbout.BackgroundImage = My.Resources.Resources.about_32
        Me.btnAbout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAbout.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAbout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAbout.Location = New System.Drawing.Point(504, 332)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAbout.Size = New System.Drawing.Size(32, 32)
        Me.btnAbout.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.btnAbout, "About this application")
        Me.btnAbout.UseVisualStyleBackColor = False
        '
        'btnStartOver
        '
        Me.btnStartOver.BackColor = System.Drawing.SystemColors.Control
        Me.btnStartOver.BackgroundImage = My.Resources.Resources.refresh_48
        Me.btnStartOver.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStartOver.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStartOver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStartOver.Location = New System.Drawing.Point(168, 332)
        Me.btnStartOver.Name = "btnStartOver"
        Me.btnStartOver.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnStartOver.Size = New System.Drawing.Size(32, 32)
        Me.btnStartOver.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.btnStartOver, "Start over with the beginning")
        Me.btnStartOver.UseVisualStyleBackColor = False
        '
        'btnDeleteData
        '
        Me.btnDeleteData.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteData.BackgroundImage = My.Resources.Resources.running_48
        Me.btnDeleteData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDeleteData.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDeleteData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDeleteData.Location = New System.Drawing.Point(88, 332)
        Me.btnDeleteData.Name = "btnDeleteData"
        Me.btnDeleteData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDeleteData.Size = New System.Drawing.Size(32, 32)
        Me.btnDeleteData.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.btnDeleteData, "Delete all former identified duplicate data")
        Me.btnDeleteData.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.BackgroundImage = My.Resources.Resources.images
        Me.btnExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExit.Location = New System.Drawing.Point(544, 332)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(32, 32)
        Me.btnExit.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.btnExit, "Exit application")
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnReadData
        '
        Me.btnReadData.BackColor = System.Drawing.SystemColors.Control
        Me.btnReadData.BackgroundImage = My.Resources.Resources.library_book_read
        Me.btnReadData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReadData.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnReadData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnReadData.Location = New System.Drawing.Point(8, 332)
        Me.btnReadData.Name = "btnReadData"
        Me.btnReadData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnReadData.Size = New System.Drawing.Size(32, 32)
        Me.btnReadData.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.btnReadData, "Read data and list duplicate records")
        Me.btnReadData.UseVisualStyleBackColor = False
        '
        'btnSettings
        '
        Me.btnSettings.BackColor = System.Drawing.SystemColors.Control
        Me.btnSettings.BackgroundImage = My.Resources.Resources.settings
        Me.btnSettings.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSettings.Location = New System.Drawing.Point(464, 332)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSettings.Size = New System.Drawing.Size(32, 32)
        Me.btnSettings.TabIndex = 382
        Me.ToolTip1.SetToolTip(Me.btnSettings, "Set Settings for data analysis")
        Me.btnSettings.UseVisualStyleBackColor = False
        '
        'btnAddJunkFile
        '
        Me.btnAddJunkFile.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddJunkFile.BackgroundImage = My.Resources.Resources.add_file_48
        Me.btnAddJunkFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddJunkFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAddJunkFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddJunkFile.Location = New System.Drawing.Point(8, 332)
        Me.btnAddJunkFile.Name = "btnAddJunkFile"
        Me.btnAddJunkFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAddJunkFile.Size = New System.Drawing.Size(32, 32)
        Me.btnAddJunkFile.TabIndex = 378
        Me.ToolTip1.SetToolTip(Me.btnAddJunkFile, "Read data and list duplicate records")
        Me.btnAddJunkFile.UseVisualStyleBackColor = False
        '
        'btnCheckJunkFile
        '
        Me.btnCheckJunkFile.BackColor = System.Drawing.SystemColors.Control
        Me.btnCheckJunkFile.BackgroundImage = My.Resources.Resources.running_48
        Me.btnCheckJunkFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCheckJunkFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCheckJunkFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCheckJunkFile.Location = New System.Drawing.Point(88, 332)
        Me.btnCheckJunkFile.Name = "btnCheckJunkFile"
        Me.btnCheckJunkFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCheckJunkFile.Size = New System.Drawing.Size(32, 32)
        Me.btnCheckJunkFile.TabIndex = 379
        Me.ToolTip1.SetToolTip(Me.btnCheckJunkFile, "Delete all former identified duplicate data")
        Me.btnCheckJunkFile.UseVisualStyleBackColor = False
        '
        'btnClearJunkFields
        '
        Me.btnClearJunkFields.BackColor = System.Drawing.SystemColors.Control
        Me.btnClearJunkFields.BackgroundImage = My.Resources.Resources.refresh_48
        Me.btnClearJunkFields.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearJunkFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClearJunkFields.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearJunkFields.Location = New System.Drawing.Point(168, 332)
        Me.btnClearJunkFields.Name = "btnClearJunkFields"
        Me.btnClearJunkFields.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClearJunkFields.Size = New System.Drawing.Size(32, 32)
        Me.btnClearJunkFields.TabIndex = 380
        Me.ToolTip1.SetToolTip(Me.btnClearJunkFields, "Start over with the beginning")
        Me.btnClearJunkFields.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 17)
        Me.Label13.TabIndex = 387
        Me.Label13.Text = "Junk input file"
        Me.ToolTip1.SetToolTip(Me.Label13, "The debug log file folder can be optional changed in the zenveNo.i" & _
        "ni control file")
        '
        'rdoJustDuplicateDomains
        '
        Me.rdoJustDuplicateDomains.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdoJustDuplicateDomains.AutoSize = True
        Me.rdoJustDuplicateDomains.Checked = True
        Me.rdoJustDuplicateDomains.Location = New System.Drawing.Point(8, 20)
        Me.rdoJustDuplicateDomains.Name = "rdoJustDuplicateDomains"
        Me.rdoJustDuplicateDomains.Size = New System.Drawing.Size(278, 17)
        Me.rdoJustDuplicateDomains.TabIndex = 287
        Me.rdoJustDuplicateDomains.TabStop = True
        Me.rdoJustDuplicateDomains.Text = "Only duplicate Domains and Email addresses are kept"
        Me.ToolTip1.SetToolTip(Me.rdoJustDuplicateDomains, "Only duplicate Domains and Email addresses are kept," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "real duplicates are removed.")
        Me.rdoJustDuplicateDomains.UseVisualStyleBackColor = True
        '
        'rdoJustRelatedDomains
        '
        Me.rdoJustRelatedDomains.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdoJustRelatedDomains.AutoSize = True
        Me.rdoJustRelatedDomains.Location = New System.Drawing.Point(8, 40)
        Me.rdoJustRelatedDomains.Name = "rdoJustRelatedDomains"
        Me.rdoJustRelatedDomains.Size = New System.Drawing.Size(170, 17)
        Me.rdoJustRelatedDomains.TabIndex = 288
        Me.rdoJustRelatedDomains.Text = "Only related Domains are kept "
        Me.ToolTip1.SetToolTip(Me.rdoJustRelatedDomains, "Only related Domains are kept and single email addresses removed, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "which belongs to an ex" & _
        "isting domain record.")
        Me.rdoJustRelatedDomains.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 17)
        Me.Label1.TabIndex = 390
        Me.Label1.Text = "Junk output file"
        Me.ToolTip1.SetToolTip(Me.Label1, "The debug log file folder can be optional changed in the zenveNo.i" & _
        "ni control file")
        '
        'btnApplyLanguage
        '
        Me.btnApplyLanguage.BackColor = System.Drawing.SystemColors.Control
        Me.btnApplyLanguage.BackgroundImage = My.Resources.Resources.Apply
        Me.btnApplyLanguage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApplyLanguage.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnApplyLanguage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnApplyLanguage.Location = New System.Drawing.Point(236, 64)
        Me.btnApplyLanguage.Name = "btnApplyLanguage"
        Me.btnApplyLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnApplyLanguage.Size = New System.Drawing.Size(20, 20)
        Me.btnApplyLanguage.TabIndex = 446
        Me.ToolTip1.SetToolTip(Me.btnApplyLanguage, "Start / Stop timer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This is a one time function and runs only during application e" & _
        "xecution." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To keep it permanently use [Settings] => [Use Timer] instead.")
        Me.btnApplyLanguage.UseVisualStyleBackColor = False
        '
        'txtJunkFileIn
        '
        Me.txtJunkFileIn.AllowDrop = True
        Me.txtJunkFileIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJunkFileIn.Location = New System.Drawing.Point(100, 8)
        Me.txtJunkFileIn.Margin = New System.Windows.Forms.Padding(2)
        Me.txtJunkFileIn.Name = "txtJunkFileIn"
        Me.txtJunkFileIn.ReadOnly = True
        Me.txtJunkFileIn.Size = New System.Drawing.Size(452, 20)
        Me.txtJunkFileIn.TabIndex = 388
        '
        'txtJunkFileOut
        '
        Me.txtJunkFileOut.AllowDrop = True
        Me.txtJunkFileOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJunkFileOut.Enabled = False
        Me.txtJunkFileOut.Location = New System.Drawing.Point(100, 32)
        Me.txtJunkFileOut.Margin = New System.Windows.Forms.Padding(2)
        Me.txtJunkFileOut.Name = "txtJunkFileOut"
        Me.txtJunkFileOut.ReadOnly = True
        Me.txtJunkFileOut.Size = New System.Drawing.Size(452, 20)
        Me.txtJunkFileOut.TabIndex = 391
        '
        'rdbAny
        '
        Me.rdbAny.AutoSize = True
        Me.rdbAny.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdbAny.Location = New System.Drawing.Point(8, 44)
        Me.rdbAny.Name = "rdbAny"
        Me.rdbAny.Size = New System.Drawing.Size(133, 18)
        Me.rdbAny.TabIndex = 2
        Me.rdbAny.Text = "Keep any data record"
        '
        'rdbFirst
        '
        Me.rdbFirst.AutoSize = True
        Me.rdbFirst.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdbFirst.Location = New System.Drawing.Point(8, 20)
        Me.rdbFirst.Name = "rdbFirst"
        Me.rdbFirst.Size = New System.Drawing.Size(132, 18)
        Me.rdbFirst.TabIndex = 1
        Me.rdbFirst.Text = "Keep first data record"
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.PathSeparator = "/"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(97, 196)
        Me.TreeView1.TabIndex = 42
        '
        'rdbLast
        '
        Me.rdbLast.AutoSize = True
        Me.rdbLast.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdbLast.Location = New System.Drawing.Point(8, 68)
        Me.rdbLast.Name = "rdbLast"
        Me.rdbLast.Size = New System.Drawing.Size(132, 18)
        Me.rdbLast.TabIndex = 3
        Me.rdbLast.Text = "Keep last data record"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbUseCheckedDataRec)
        Me.GroupBox1.Controls.Add(Me.txtAny)
        Me.GroupBox1.Controls.Add(Me.rdbLast)
        Me.GroupBox1.Controls.Add(Me.rdbFirst)
        Me.GroupBox1.Controls.Add(Me.rdbAny)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(276, 232)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 116)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Which data record must be kept!"
        '
        'rdbUseCheckedDataRec
        '
        Me.rdbUseCheckedDataRec.AutoSize = True
        Me.rdbUseCheckedDataRec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdbUseCheckedDataRec.Location = New System.Drawing.Point(8, 92)
        Me.rdbUseCheckedDataRec.Name = "rdbUseCheckedDataRec"
        Me.rdbUseCheckedDataRec.Size = New System.Drawing.Size(152, 18)
        Me.rdbUseCheckedDataRec.TabIndex = 368
        Me.rdbUseCheckedDataRec.Text = "Use checked data record"
        '
        'txtAny
        '
        Me.txtAny.Location = New System.Drawing.Point(144, 40)
        Me.txtAny.Name = "txtAny"
        Me.txtAny.Size = New System.Drawing.Size(24, 20)
        Me.txtAny.TabIndex = 367
        '
        'BtAboutBox
        '
        Me.BtAboutBox.BackColor = System.Drawing.Color.White
        Me.BtAboutBox.Location = New System.Drawing.Point(41, 32)
        Me.BtAboutBox.Name = "BtAboutBox"
        Me.BtAboutBox.Size = New System.Drawing.Size(452, 276)
        Me.BtAboutBox.TabIndex = 299
        Me.BtAboutBox.Visible = False
        '
        'grpOptions
        '
        Me.grpOptions.Controls.Add(Me.btnApplyLanguage)
        Me.grpOptions.Controls.Add(Me.lblLanguage)
        Me.grpOptions.Controls.Add(Me.cmbLanguage)
        Me.grpOptions.Controls.Add(Me.chkUsePermPickList)
        Me.grpOptions.Controls.Add(Me.chkIncludeSubFolder)
        Me.grpOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOptions.Location = New System.Drawing.Point(4, 232)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(260, 92)
        Me.grpOptions.TabIndex = 368
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options"
        '
        'lblLanguage
        '
        Me.lblLanguage.Location = New System.Drawing.Point(4, 64)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(116, 20)
        Me.lblLanguage.TabIndex = 445
        Me.lblLanguage.Text = "Language Settings"
        Me.lblLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbLanguage
        '
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(124, 64)
        Me.cmbLanguage.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(108, 21)
        Me.cmbLanguage.TabIndex = 444
        '
        'chkUsePermPickList
        '
        Me.chkUsePermPickList.AutoSize = True
        Me.chkUsePermPickList.Location = New System.Drawing.Point(8, 16)
        Me.chkUsePermPickList.Name = "chkUsePermPickList"
        Me.chkUsePermPickList.Size = New System.Drawing.Size(125, 17)
        Me.chkUsePermPickList.TabIndex = 33
        Me.chkUsePermPickList.Text = "Use perm. Folder List"
        Me.chkUsePermPickList.UseVisualStyleBackColor = True
        '
        'chkIncludeSubFolder
        '
        Me.chkIncludeSubFolder.AutoSize = True
        Me.chkIncludeSubFolder.Location = New System.Drawing.Point(8, 40)
        Me.chkIncludeSubFolder.Name = "chkIncludeSubFolder"
        Me.chkIncludeSubFolder.Size = New System.Drawing.Size(120, 17)
        Me.chkIncludeSubFolder.TabIndex = 34
        Me.chkIncludeSubFolder.Text = "Include Sub Folders"
        Me.chkIncludeSubFolder.UseVisualStyleBackColor = True
        '
        'txtHeader
        '
        Me.txtHeader.BackColor = System.Drawing.SystemColors.Control
        Me.txtHeader.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeader.Location = New System.Drawing.Point(4, 4)
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(572, 20)
        Me.txtHeader.TabIndex = 369
        '
        'PictureBox26
        '
        Me.PictureBox26.BackgroundImage = CType(resources.GetObject("PictureBox26.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox26.Location = New System.Drawing.Point(128, 332)
        Me.PictureBox26.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox26.TabIndex = 377
        Me.PictureBox26.TabStop = False
        '
        'PictureBox27
        '
        Me.PictureBox27.BackgroundImage = CType(resources.GetObject("PictureBox27.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox27.Location = New System.Drawing.Point(48, 332)
        Me.PictureBox27.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox27.TabIndex = 376
        Me.PictureBox27.TabStop = False
        '
        'picStartOver
        '
        Me.picStartOver.BackColor = System.Drawing.Color.LightGreen
        Me.picStartOver.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picStartOver.Location = New System.Drawing.Point(168, 368)
        Me.picStartOver.Margin = New System.Windows.Forms.Padding(2)
        Me.picStartOver.Name = "picStartOver"
        Me.picStartOver.Size = New System.Drawing.Size(32, 5)
        Me.picStartOver.TabIndex = 375
        Me.picStartOver.TabStop = False
        '
        'picDeleteData
        '
        Me.picDeleteData.BackColor = System.Drawing.Color.LightGreen
        Me.picDeleteData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picDeleteData.Location = New System.Drawing.Point(88, 368)
        Me.picDeleteData.Margin = New System.Windows.Forms.Padding(2)
        Me.picDeleteData.Name = "picDeleteData"
        Me.picDeleteData.Size = New System.Drawing.Size(32, 5)
        Me.picDeleteData.TabIndex = 374
        Me.picDeleteData.TabStop = False
        '
        'picReadData
        '
        Me.picReadData.BackColor = System.Drawing.Color.LightGreen
        Me.picReadData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picReadData.Location = New System.Drawing.Point(8, 368)
        Me.picReadData.Margin = New System.Windows.Forms.Padding(2)
        Me.picReadData.Name = "picReadData"
        Me.picReadData.Size = New System.Drawing.Size(32, 5)
        Me.picReadData.TabIndex = 373
        Me.picReadData.TabStop = False
        '
        'lstOLrecords
        '
        Me.lstOLrecords.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstOLrecords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstOLrecords.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOLrecords.FormattingEnabled = True
        Me.lstOLrecords.HorizontalScrollbar = True
        Me.lstOLrecords.Location = New System.Drawing.Point(0, 0)
        Me.lstOLrecords.Name = "lstOLrecords"
        Me.lstOLrecords.Size = New System.Drawing.Size(471, 196)
        Me.lstOLrecords.TabIndex = 378
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 407)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(588, 22)
        Me.StatusStrip1.TabIndex = 380
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(4, 28)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstOLrecords)
        Me.SplitContainer1.Size = New System.Drawing.Size(572, 196)
        Me.SplitContainer1.SplitterDistance = 97
        Me.SplitContainer1.TabIndex = 381
        '
        'picSpin
        '
        Me.picSpin.Image = My.Resources.Resources.ajax_loader_blue_64
        Me.picSpin.Location = New System.Drawing.Point(476, 252)
        Me.picSpin.Name = "picSpin"
        Me.picSpin.Size = New System.Drawing.Size(72, 64)
        Me.picSpin.TabIndex = 383
        Me.picSpin.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(588, 407)
        Me.TabControl1.TabIndex = 384
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.txtHeader)
        Me.TabPage2.Controls.Add(Me.picSpin)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.btnSettings)
        Me.TabPage2.Controls.Add(Me.btnReadData)
        Me.TabPage2.Controls.Add(Me.btnExit)
        Me.TabPage2.Controls.Add(Me.SplitContainer1)
        Me.TabPage2.Controls.Add(Me.btnDeleteData)
        Me.TabPage2.Controls.Add(Me.btnAbout)
        Me.TabPage2.Controls.Add(Me.btnStartOver)
        Me.TabPage2.Controls.Add(Me.grpOptions)
        Me.TabPage2.Controls.Add(Me.PictureBox26)
        Me.TabPage2.Controls.Add(Me.PictureBox27)
        Me.TabPage2.Controls.Add(Me.picReadData)
        Me.TabPage2.Controls.Add(Me.picStartOver)
        Me.TabPage2.Controls.Add(Me.picDeleteData)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(580, 381)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Outlook Data"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.txtJunkFileOut)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtJunkFileIn)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.btnAddJunkFile)
        Me.TabPage1.Controls.Add(Me.btnCheckJunkFile)
        Me.TabPage1.Controls.Add(Me.btnClearJunkFields)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.picAddJunkFile)
        Me.TabPage1.Controls.Add(Me.picClearJunkFields)
        Me.TabPage1.Controls.Add(Me.picCheckJunkFile)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(580, 381)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Junk Data"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.rdoJustDuplicateDomains)
        Me.GroupBox2.Controls.Add(Me.rdoJustRelatedDomains)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(312, 60)
        Me.GroupBox2.TabIndex = 386
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Check method"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(128, 332)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 385
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(48, 332)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabIndex = 384
        Me.PictureBox2.TabStop = False
        '
        'picAddJunkFile
        '
        Me.picAddJunkFile.BackColor = System.Drawing.Color.LightGreen
        Me.picAddJunkFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picAddJunkFile.Location = New System.Drawing.Point(8, 368)
        Me.picAddJunkFile.Margin = New System.Windows.Forms.Padding(2)
        Me.picAddJunkFile.Name = "picAddJunkFile"
        Me.picAddJunkFile.Size = New System.Drawing.Size(32, 5)
        Me.picAddJunkFile.TabIndex = 381
        Me.picAddJunkFile.TabStop = False
        '
        'picClearJunkFields
        '
        Me.picClearJunkFields.BackColor = System.Drawing.Color.LightGreen
        Me.picClearJunkFields.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picClearJunkFields.Location = New System.Drawing.Point(168, 368)
        Me.picClearJunkFields.Margin = New System.Windows.Forms.Padding(2)
        Me.picClearJunkFields.Name = "picClearJunkFields"
        Me.picClearJunkFields.Size = New System.Drawing.Size(32, 5)
        Me.picClearJunkFields.TabIndex = 383
        Me.picClearJunkFields.TabStop = False
        '
        'picCheckJunkFile
        '
        Me.picCheckJunkFile.BackColor = System.Drawing.Color.LightGreen
        Me.picCheckJunkFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picCheckJunkFile.Location = New System.Drawing.Point(88, 368)
        Me.picCheckJunkFile.Margin = New System.Windows.Forms.Padding(2)
        Me.picCheckJunkFile.Name = "picCheckJunkFile"
        Me.picCheckJunkFile.Size = New System.Drawing.Size(32, 5)
        Me.picCheckJunkFile.TabIndex = 382
        Me.picCheckJunkFile.TabStop = False
        '
        'conMenu
        '
        Me.conMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOptions})
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 0
        Me.mnuOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCheck4Updates, Me.mnuSetAutoUpdateCheck})
        Me.mnuOptions.Text = "Options"
        '
        'mnuCheck4Updates
        '
        Me.mnuCheck4Updates.Index = 0
        Me.mnuCheck4Updates.Text = "Check for Updates..."
        '
        'mnuSetAutoUpdateCheck
        '
        Me.mnuSetAutoUpdateCheck.Index = 1
        Me.mnuSetAutoUpdateCheck.Text = "Automatic Update Check (ON/OFF)"
        '
        'frm_DedupOLrecords
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(588, 429)
        Me.Controls.Add(Me.BtAboutBox)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.conMenu
        Me.Name = "frm_DedupOLrecords"
        Me.Text = "selleZo Outlook Records"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStartOver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDeleteData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picReadData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.picSpin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAddJunkFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picClearJunkFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCheckJunkFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btnAbout As System.Windows.Forms.Button
    Public WithEvents btnStartOver As System.Windows.Forms.Button
    Public WithEvents btnDeleteData As System.Windows.Forms.Button
    Public WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents btnReadData As System.Windows.Forms.Button
    Friend WithEvents rdbAny As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFirst As System.Windows.Forms.RadioButton
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents rdbLast As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtAboutBox As btAbout.btAboutBox
    Friend WithEvents txtAny As System.Windows.Forms.TextBox
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkUsePermPickList As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeSubFolder As System.Windows.Forms.CheckBox
    Friend WithEvents txtHeader As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox26 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox27 As System.Windows.Forms.PictureBox
    Friend WithEvents picStartOver As System.Windows.Forms.PictureBox
    Friend WithEvents picDeleteData As System.Windows.Forms.PictureBox
    Friend WithEvents picReadData As System.Windows.Forms.PictureBox
    Friend WithEvents lstOLrecords As System.Windows.Forms.CheckedListBox
    Friend WithEvents rdbUseCheckedDataRec As System.Windows.Forms.RadioButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents picSpin As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents btnAddJunkFile As System.Windows.Forms.Button
    Public WithEvents btnCheckJunkFile As System.Windows.Forms.Button
    Public WithEvents btnClearJunkFields As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents picAddJunkFile As System.Windows.Forms.PictureBox
    Friend WithEvents picClearJunkFields As System.Windows.Forms.PictureBox
    Friend WithEvents picCheckJunkFile As System.Windows.Forms.PictureBox
    Friend WithEvents txtJunkFileIn As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoJustDuplicateDomains As System.Windows.Forms.RadioButton
    Friend WithEvents rdoJustRelatedDomains As System.Windows.Forms.RadioButton
    Friend WithEvents txtJunkFileOut As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents conMenu As System.Windows.Forms.MainMenu
    Private WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCheck4Updates As System.Windows.Forms.MenuItem
    Public WithEvents btnApplyLanguage As System.Windows.Forms.Button
    Private WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents mnuSetAutoUpdateCheck As System.Windows.Forms.MenuItem

End Class

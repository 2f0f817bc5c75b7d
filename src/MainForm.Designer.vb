Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.btnOpenFolder = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btnManagePhotos = New System.Windows.Forms.Button()
        Me.lblProjectName = New System.Windows.Forms.Label()
        Me.numTotalFiles = New System.Windows.Forms.NumericUpDown()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.btnAddFiles = New System.Windows.Forms.Button()
        Me.btnAddFolder = New System.Windows.Forms.Button()
        Me.txtOutputFolder = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.chkSize4 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkSize0 = New System.Windows.Forms.CheckBox()
        Me.chkSize3 = New System.Windows.Forms.CheckBox()
        Me.chkSize2 = New System.Windows.Forms.CheckBox()
        Me.chkSize1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkAddImageSize = New System.Windows.Forms.CheckBox()
        Me.btnRename = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtReName = New System.Windows.Forms.TextBox()
        Me.chkRename = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkCreateZip = New System.Windows.Forms.CheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.txtInsuranceCarrier = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtClaimNumber = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPolicyNumber = New System.Windows.Forms.TextBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.cmbState = New System.Windows.Forms.ComboBox()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmbCompanyList = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkAddFileNames = New System.Windows.Forms.CheckBox()
        Me.cmbNumPics = New System.Windows.Forms.ComboBox()
        Me.chkPDF = New System.Windows.Forms.CheckBox()
        Me.ImageListTabsSettings = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbPreviewSize = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.dgImages = New System.Windows.Forms.DataGridView()
        Me.SelectCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.LinkLabel_Collapse = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel_Expand = New System.Windows.Forms.LinkLabel()
        Me.btnExportMacros = New System.Windows.Forms.Button()
        Me.btnImportMacros = New System.Windows.Forms.Button()
        Me.chkAutoHide = New System.Windows.Forms.CheckBox()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMasterMacro = New System.Windows.Forms.TextBox()
        Me.btnUpdateMaster = New System.Windows.Forms.Button()
        Me.btnAddMaster = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNoteDesc = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNoteName = New System.Windows.Forms.TextBox()
        Me.btnUpdateNote = New System.Windows.Forms.Button()
        Me.btnAddNote = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnUse = New System.Windows.Forms.Button()
        Me.TreeView_Notes = New System.Windows.Forms.TreeView()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PanelBtn = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip()
        Me.project_StripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.new_MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.openmenuitem = New System.Windows.Forms.ToolStripMenuItem()
        Me.savemenuitem = New System.Windows.Forms.ToolStripMenuItem()
        Me.closemenuitem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.openfoldermenuitem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.recentprojectsmenuitem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.exit_MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.settings_StripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.registertoolstripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.howtoregisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.userguideMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.aboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.newToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.openToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.saveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.closeToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.hideToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.exitToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.numTotalFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.dgImages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBtn.SuspendLayout()
        Me.MenuStrip2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer1.Size = New System.Drawing.Size(1184, 702)
        Me.SplitContainer1.SplitterDistance = 318
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Button6)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnOpenFolder)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Button4)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Button3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnManagePhotos)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblProjectName)
        Me.SplitContainer2.Panel1.Controls.Add(Me.numTotalFiles)
        Me.SplitContainer2.Panel1.Controls.Add(Me.txtFolder)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label20)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnBrowse)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label10)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnConvert)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnAddFiles)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnAddFolder)
        Me.SplitContainer2.Panel1.Controls.Add(Me.txtOutputFolder)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label8)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TabControl3)
        Me.SplitContainer2.Size = New System.Drawing.Size(318, 702)
        Me.SplitContainer2.SplitterDistance = 344
        Me.SplitContainer2.TabIndex = 0
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.BackColor = System.Drawing.Color.Transparent
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button6.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.ForeColor = System.Drawing.Color.Transparent
        Me.Button6.Image = My.Resources.Resources.help
        Me.Button6.Location = New System.Drawing.Point(287, 218)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(23, 24)
        Me.Button6.TabIndex = 24
        Me.Button6.UseVisualStyleBackColor = False
        '
        'btnOpenFolder
        '
        Me.btnOpenFolder.Image = My.Resources.Resources.open
        Me.btnOpenFolder.Location = New System.Drawing.Point(233, 122)
        Me.btnOpenFolder.Name = "btnOpenFolder"
        Me.btnOpenFolder.Size = New System.Drawing.Size(23, 24)
        Me.btnOpenFolder.TabIndex = 23
        Me.btnOpenFolder.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.ForeColor = System.Drawing.Color.Transparent
        Me.Button4.Image = My.Resources.Resources.help
        Me.Button4.Location = New System.Drawing.Point(287, 262)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(23, 24)
        Me.Button4.TabIndex = 22
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.ForeColor = System.Drawing.Color.Transparent
        Me.Button3.Image = My.Resources.Resources.help
        Me.Button3.Location = New System.Drawing.Point(284, 122)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(23, 24)
        Me.Button3.TabIndex = 21
        Me.Button3.UseVisualStyleBackColor = False
        '
        'btnManagePhotos
        '
        Me.btnManagePhotos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManagePhotos.Image = My.Resources.Resources.separator
        Me.btnManagePhotos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnManagePhotos.Location = New System.Drawing.Point(11, 218)
        Me.btnManagePhotos.Name = "btnManagePhotos"
        Me.btnManagePhotos.Size = New System.Drawing.Size(267, 27)
        Me.btnManagePhotos.TabIndex = 20
        Me.btnManagePhotos.Text = "Separate Photos by Date/Time"
        Me.btnManagePhotos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnManagePhotos.UseVisualStyleBackColor = True
        '
        'lblProjectName
        '
        Me.lblProjectName.AutoSize = True
        Me.lblProjectName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectName.Location = New System.Drawing.Point(86, 24)
        Me.lblProjectName.Name = "lblProjectName"
        Me.lblProjectName.Size = New System.Drawing.Size(0, 17)
        Me.lblProjectName.TabIndex = 19
        '
        'numTotalFiles
        '
        Me.numTotalFiles.Location = New System.Drawing.Point(9, 173)
        Me.numTotalFiles.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.numTotalFiles.Name = "numTotalFiles"
        Me.numTotalFiles.ReadOnly = True
        Me.numTotalFiles.Size = New System.Drawing.Size(269, 20)
        Me.numTotalFiles.TabIndex = 18
        '
        'txtFolder
        '
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtFolder.Location = New System.Drawing.Point(9, 75)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(300, 20)
        Me.txtFolder.TabIndex = 6
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 157)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(61, 13)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "Total Files: "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Project Folder"
        '
        'btnBrowse
        '
        Me.btnBrowse.Image = My.Resources.Resources.folder_image
        Me.btnBrowse.Location = New System.Drawing.Point(260, 122)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(23, 24)
        Me.btnBrowse.TabIndex = 7
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Project Name:"
        '
        'btnConvert
        '
        Me.btnConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConvert.Image = My.Resources.Resources.startConvert
        Me.btnConvert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConvert.Location = New System.Drawing.Point(11, 308)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(300, 27)
        Me.btnConvert.TabIndex = 9
        Me.btnConvert.Text = "Convert"
        Me.btnConvert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnConvert.UseVisualStyleBackColor = True
        '
        'btnAddFiles
        '
        Me.btnAddFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddFiles.Image = My.Resources.Resources.file
        Me.btnAddFiles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddFiles.Location = New System.Drawing.Point(11, 248)
        Me.btnAddFiles.Name = "btnAddFiles"
        Me.btnAddFiles.Size = New System.Drawing.Size(267, 27)
        Me.btnAddFiles.TabIndex = 13
        Me.btnAddFiles.Text = "Import Photo(s)"
        Me.btnAddFiles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddFiles.UseVisualStyleBackColor = True
        '
        'btnAddFolder
        '
        Me.btnAddFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddFolder.Image = My.Resources.Resources.folder
        Me.btnAddFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddFolder.Location = New System.Drawing.Point(11, 278)
        Me.btnAddFolder.Name = "btnAddFolder"
        Me.btnAddFolder.Size = New System.Drawing.Size(267, 27)
        Me.btnAddFolder.TabIndex = 10
        Me.btnAddFolder.Text = "Import Folder"
        Me.btnAddFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddFolder.UseVisualStyleBackColor = True
        '
        'txtOutputFolder
        '
        Me.txtOutputFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutputFolder.Location = New System.Drawing.Point(9, 125)
        Me.txtOutputFolder.Name = "txtOutputFolder"
        Me.txtOutputFolder.ReadOnly = True
        Me.txtOutputFolder.Size = New System.Drawing.Size(218, 20)
        Me.txtOutputFolder.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 109)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Output Folder"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage5)
        Me.TabControl3.Controls.Add(Me.TabPage6)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.ImageList = Me.ImageListTabsSettings
        Me.TabControl3.ItemSize = New System.Drawing.Size(153, 19)
        Me.TabControl3.Location = New System.Drawing.Point(0, 0)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(316, 352)
        Me.TabControl3.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl3.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox1)
        Me.TabPage5.Controls.Add(Me.GroupBox3)
        Me.TabPage5.Controls.Add(Me.GroupBox2)
        Me.TabPage5.ImageIndex = 0
        Me.TabPage5.Location = New System.Drawing.Point(4, 23)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(308, 325)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Settings"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.chkSize4)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.chkSize0)
        Me.GroupBox1.Controls.Add(Me.chkSize3)
        Me.GroupBox1.Controls.Add(Me.chkSize2)
        Me.GroupBox1.Controls.Add(Me.chkSize1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 136)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Reduce image size to"
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.BackColor = System.Drawing.Color.Transparent
        Me.Button8.FlatAppearance.BorderSize = 0
        Me.Button8.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button8.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.ForeColor = System.Drawing.Color.Transparent
        Me.Button8.Image = My.Resources.Resources.help
        Me.Button8.Location = New System.Drawing.Point(271, 21)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(23, 24)
        Me.Button8.TabIndex = 26
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7.BackColor = System.Drawing.Color.Transparent
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button7.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.ForeColor = System.Drawing.Color.Transparent
        Me.Button7.Image = My.Resources.Resources.help
        Me.Button7.Location = New System.Drawing.Point(271, 92)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(23, 24)
        Me.Button7.TabIndex = 25
        Me.Button7.UseVisualStyleBackColor = False
        '
        'chkSize4
        '
        Me.chkSize4.AutoSize = True
        Me.chkSize4.Location = New System.Drawing.Point(15, 67)
        Me.chkSize4.Name = "chkSize4"
        Me.chkSize4.Size = New System.Drawing.Size(85, 17)
        Me.chkSize4.TabIndex = 5
        Me.chkSize4.Text = "1920 x 1080"
        Me.chkSize4.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 90)
        Me.Label7.MaximumSize = New System.Drawing.Size(200, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(196, 26)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "If you do not want to reduce the picture size please uncheck the box."
        '
        'chkSize0
        '
        Me.chkSize0.AutoSize = True
        Me.chkSize0.Location = New System.Drawing.Point(15, 21)
        Me.chkSize0.Name = "chkSize0"
        Me.chkSize0.Size = New System.Drawing.Size(73, 17)
        Me.chkSize0.TabIndex = 0
        Me.chkSize0.Text = "320 x 240"
        Me.chkSize0.UseVisualStyleBackColor = True
        '
        'chkSize3
        '
        Me.chkSize3.AutoSize = True
        Me.chkSize3.Location = New System.Drawing.Point(128, 44)
        Me.chkSize3.Name = "chkSize3"
        Me.chkSize3.Size = New System.Drawing.Size(79, 17)
        Me.chkSize3.TabIndex = 3
        Me.chkSize3.Text = "1024 x 768"
        Me.chkSize3.UseVisualStyleBackColor = True
        '
        'chkSize2
        '
        Me.chkSize2.AutoSize = True
        Me.chkSize2.Location = New System.Drawing.Point(15, 44)
        Me.chkSize2.Name = "chkSize2"
        Me.chkSize2.Size = New System.Drawing.Size(73, 17)
        Me.chkSize2.TabIndex = 2
        Me.chkSize2.Text = "800 x 600"
        Me.chkSize2.UseVisualStyleBackColor = True
        '
        'chkSize1
        '
        Me.chkSize1.AutoSize = True
        Me.chkSize1.Location = New System.Drawing.Point(128, 21)
        Me.chkSize1.Name = "chkSize1"
        Me.chkSize1.Size = New System.Drawing.Size(73, 17)
        Me.chkSize1.TabIndex = 1
        Me.chkSize1.Text = "640 x 480"
        Me.chkSize1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkAddImageSize)
        Me.GroupBox3.Controls.Add(Me.btnRename)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtReName)
        Me.GroupBox3.Controls.Add(Me.chkRename)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 201)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(299, 118)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Rename"
        '
        'chkAddImageSize
        '
        Me.chkAddImageSize.AutoSize = True
        Me.chkAddImageSize.Location = New System.Drawing.Point(15, 42)
        Me.chkAddImageSize.Name = "chkAddImageSize"
        Me.chkAddImageSize.Size = New System.Drawing.Size(158, 17)
        Me.chkAddImageSize.TabIndex = 2
        Me.chkAddImageSize.Text = "Add image size in file names"
        Me.chkAddImageSize.UseVisualStyleBackColor = True
        '
        'btnRename
        '
        Me.btnRename.Image = My.Resources.Resources.rename
        Me.btnRename.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRename.Location = New System.Drawing.Point(172, 15)
        Me.btnRename.Name = "btnRename"
        Me.btnRename.Size = New System.Drawing.Size(122, 23)
        Me.btnRename.TabIndex = 1
        Me.btnRename.Text = "Rename selected"
        Me.btnRename.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRename.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(197, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Enter a file name such as ""Smith, John"":"
        '
        'txtReName
        '
        Me.txtReName.Location = New System.Drawing.Point(15, 89)
        Me.txtReName.MaxLength = 20
        Me.txtReName.Name = "txtReName"
        Me.txtReName.Size = New System.Drawing.Size(279, 20)
        Me.txtReName.TabIndex = 4
        '
        'chkRename
        '
        Me.chkRename.AutoSize = True
        Me.chkRename.Location = New System.Drawing.Point(15, 19)
        Me.chkRename.Name = "chkRename"
        Me.chkRename.Size = New System.Drawing.Size(139, 17)
        Me.chkRename.TabIndex = 0
        Me.chkRename.Text = "Auto rename all pictures"
        Me.chkRename.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.chkCreateZip)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 145)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(300, 50)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Compression"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(102, 19)
        Me.Label2.MaximumSize = New System.Drawing.Size(200, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(188, 26)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Check this box to create an additional ZIP file containing the pictures."
        '
        'chkCreateZip
        '
        Me.chkCreateZip.AutoSize = True
        Me.chkCreateZip.Location = New System.Drawing.Point(15, 19)
        Me.chkCreateZip.Name = "chkCreateZip"
        Me.chkCreateZip.Size = New System.Drawing.Size(77, 17)
        Me.chkCreateZip.TabIndex = 0
        Me.chkCreateZip.Text = "Create ZIP"
        Me.chkCreateZip.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TabControl4)
        Me.TabPage6.Controls.Add(Me.GroupBox7)
        Me.TabPage6.Controls.Add(Me.GroupBox4)
        Me.TabPage6.ImageIndex = 1
        Me.TabPage6.Location = New System.Drawing.Point(4, 23)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(308, 325)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "PDF"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.TabPage7)
        Me.TabControl4.Controls.Add(Me.TabPage8)
        Me.TabControl4.Location = New System.Drawing.Point(6, 145)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(300, 175)
        Me.TabControl4.TabIndex = 2
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.txtInsuranceCarrier)
        Me.TabPage7.Controls.Add(Me.Label11)
        Me.TabPage7.Controls.Add(Me.Label13)
        Me.TabPage7.Controls.Add(Me.txtClaimNumber)
        Me.TabPage7.Controls.Add(Me.Label12)
        Me.TabPage7.Controls.Add(Me.txtPolicyNumber)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(292, 149)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "Project Details"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'txtInsuranceCarrier
        '
        Me.txtInsuranceCarrier.BackColor = System.Drawing.SystemColors.Window
        Me.txtInsuranceCarrier.Location = New System.Drawing.Point(8, 30)
        Me.txtInsuranceCarrier.MaxLength = 28
        Me.txtInsuranceCarrier.Name = "txtInsuranceCarrier"
        Me.txtInsuranceCarrier.Size = New System.Drawing.Size(278, 20)
        Me.txtInsuranceCarrier.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 97)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Claim Number"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(5, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(87, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Insurance Carrier"
        '
        'txtClaimNumber
        '
        Me.txtClaimNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtClaimNumber.Location = New System.Drawing.Point(8, 115)
        Me.txtClaimNumber.MaxLength = 28
        Me.txtClaimNumber.Name = "txtClaimNumber"
        Me.txtClaimNumber.Size = New System.Drawing.Size(278, 20)
        Me.txtClaimNumber.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Policy Number"
        '
        'txtPolicyNumber
        '
        Me.txtPolicyNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtPolicyNumber.Location = New System.Drawing.Point(8, 71)
        Me.txtPolicyNumber.MaxLength = 28
        Me.txtPolicyNumber.Name = "txtPolicyNumber"
        Me.txtPolicyNumber.Size = New System.Drawing.Size(278, 20)
        Me.txtPolicyNumber.TabIndex = 3
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.cmbState)
        Me.TabPage8.Controls.Add(Me.txtZip)
        Me.TabPage8.Controls.Add(Me.Label19)
        Me.TabPage8.Controls.Add(Me.txtCity)
        Me.TabPage8.Controls.Add(Me.Label17)
        Me.TabPage8.Controls.Add(Me.Label18)
        Me.TabPage8.Controls.Add(Me.txtAddress)
        Me.TabPage8.Controls.Add(Me.Label16)
        Me.TabPage8.Controls.Add(Me.txtFirstName)
        Me.TabPage8.Controls.Add(Me.txtLastName)
        Me.TabPage8.Controls.Add(Me.Label15)
        Me.TabPage8.Controls.Add(Me.Label14)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(292, 149)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Client Details"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'cmbState
        '
        Me.cmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbState.FormattingEnabled = True
        Me.cmbState.Items.AddRange(New Object() {"AL", "AK", "AZ", "AR", "CA", "CO", "CT", "DE", "FL", "GA", "HI", "ID", "IL", "IN", "IA", "KS", "KY", "LA", "ME", "MD", "MA", "MI", "MN", "MS", "MO", "MT", "NE", "NV", "NH", "NJ", "NM", "NY", "NC", "ND", "OH", "OK", "OR", "PA", "RI", "SC", "SD", "TN", "TX", "UT", "VT", "VA", "WA", "WV", "WI", "WY"})
        Me.cmbState.Location = New System.Drawing.Point(149, 113)
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(59, 21)
        Me.cmbState.TabIndex = 9
        '
        'txtZip
        '
        Me.txtZip.BackColor = System.Drawing.SystemColors.Window
        Me.txtZip.Location = New System.Drawing.Point(214, 113)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(71, 20)
        Me.txtZip.TabIndex = 11
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(211, 97)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(22, 13)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "Zip"
        '
        'txtCity
        '
        Me.txtCity.BackColor = System.Drawing.SystemColors.Window
        Me.txtCity.Location = New System.Drawing.Point(8, 113)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(138, 20)
        Me.txtCity.TabIndex = 7
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(146, 97)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 13)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "State"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 97)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 13)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "City"
        '
        'txtAddress
        '
        Me.txtAddress.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress.Location = New System.Drawing.Point(8, 71)
        Me.txtAddress.MaxLength = 30
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(277, 20)
        Me.txtAddress.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 55)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(45, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Address"
        '
        'txtFirstName
        '
        Me.txtFirstName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFirstName.Location = New System.Drawing.Point(11, 30)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(135, 20)
        Me.txtFirstName.TabIndex = 1
        '
        'txtLastName
        '
        Me.txtLastName.BackColor = System.Drawing.SystemColors.Window
        Me.txtLastName.Location = New System.Drawing.Point(150, 30)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(135, 20)
        Me.txtLastName.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(147, 14)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Last name"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "First name"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button1)
        Me.GroupBox7.Controls.Add(Me.cmbCompanyList)
        Me.GroupBox7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox7.Location = New System.Drawing.Point(6, 78)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(300, 61)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Company Info"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.Color.Transparent
        Me.Button1.Image = My.Resources.Resources.help
        Me.Button1.Location = New System.Drawing.Point(274, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(23, 24)
        Me.Button1.TabIndex = 2
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmbCompanyList
        '
        Me.cmbCompanyList.FormattingEnabled = True
        Me.cmbCompanyList.Location = New System.Drawing.Point(12, 24)
        Me.cmbCompanyList.Name = "cmbCompanyList"
        Me.cmbCompanyList.Size = New System.Drawing.Size(256, 21)
        Me.cmbCompanyList.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkAddFileNames)
        Me.GroupBox4.Controls.Add(Me.cmbNumPics)
        Me.GroupBox4.Controls.Add(Me.chkPDF)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(300, 66)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "PDF"
        '
        'chkAddFileNames
        '
        Me.chkAddFileNames.AutoSize = True
        Me.chkAddFileNames.Location = New System.Drawing.Point(106, 44)
        Me.chkAddFileNames.Name = "chkAddFileNames"
        Me.chkAddFileNames.Size = New System.Drawing.Size(188, 17)
        Me.chkAddFileNames.TabIndex = 2
        Me.chkAddFileNames.Text = "Add File Names to Pictures in PDF"
        Me.chkAddFileNames.UseVisualStyleBackColor = True
        '
        'cmbNumPics
        '
        Me.cmbNumPics.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumPics.FormattingEnabled = True
        Me.cmbNumPics.Items.AddRange(New Object() {"One picture on each page", "Two pictures on each page", "Three pictures on each page", "Four pictures on each page", "Six pictures on each page"})
        Me.cmbNumPics.Location = New System.Drawing.Point(106, 16)
        Me.cmbNumPics.Name = "cmbNumPics"
        Me.cmbNumPics.Size = New System.Drawing.Size(188, 21)
        Me.cmbNumPics.TabIndex = 1
        '
        'chkPDF
        '
        Me.chkPDF.AutoSize = True
        Me.chkPDF.Location = New System.Drawing.Point(12, 18)
        Me.chkPDF.Name = "chkPDF"
        Me.chkPDF.Size = New System.Drawing.Size(81, 17)
        Me.chkPDF.TabIndex = 0
        Me.chkPDF.Text = "Create PDF"
        Me.chkPDF.UseVisualStyleBackColor = True
        '
        'ImageListTabsSettings
        '
        Me.ImageListTabsSettings.ImageStream = CType(resources.GetObject("ImageListTabsSettings.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTabsSettings.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTabsSettings.Images.SetKeyName(0, "settings.png")
        Me.ImageListTabsSettings.Images.SetKeyName(1, "PDF.png")
        '
        'SplitContainer4
        '
        Me.SplitContainer4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer4.Panel1.Controls.Add(Me.dgImages)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.Button5)
        Me.SplitContainer4.Panel2.Controls.Add(Me.LinkLabel_Collapse)
        Me.SplitContainer4.Panel2.Controls.Add(Me.LinkLabel_Expand)
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnExportMacros)
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnImportMacros)
        Me.SplitContainer4.Panel2.Controls.Add(Me.chkAutoHide)
        Me.SplitContainer4.Panel2.Controls.Add(Me.TabControl2)
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnDelete)
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnUse)
        Me.SplitContainer4.Panel2.Controls.Add(Me.TreeView_Notes)
        Me.SplitContainer4.Panel2MinSize = 276
        Me.SplitContainer4.Size = New System.Drawing.Size(862, 702)
        Me.SplitContainer4.SplitterDistance = 578
        Me.SplitContainer4.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.cmbPreviewSize, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(574, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(74, 22)
        Me.ToolStripLabel1.Text = "Preview Size:"
        '
        'cmbPreviewSize
        '
        Me.cmbPreviewSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPreviewSize.DropDownWidth = 100
        Me.cmbPreviewSize.Items.AddRange(New Object() {"None", "Small", "Medium", "Large"})
        Me.cmbPreviewSize.Name = "cmbPreviewSize"
        Me.cmbPreviewSize.Size = New System.Drawing.Size(80, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.check_filled
        Me.ToolStripButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(75, 22)
        Me.ToolStripButton1.Text = "Select All"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripButton1.ToolTipText = "Select All"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = My.Resources.Resources.fileclose
        Me.ToolStripButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(89, 22)
        Me.ToolStripButton2.Text = "DeSelect All"
        Me.ToolStripButton2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripButton2.ToolTipText = "DeSelect All"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.cross
        Me.ToolStripButton3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(117, 22)
        Me.ToolStripButton3.Text = "Remove Selected"
        Me.ToolStripButton3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripButton3.ToolTipText = "DeSelect All"
        '
        'dgImages
        '
        Me.dgImages.AllowDrop = True
        Me.dgImages.AllowUserToAddRows = False
        Me.dgImages.AllowUserToDeleteRows = False
        Me.dgImages.AllowUserToResizeRows = False
        Me.dgImages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgImages.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgImages.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SelectCol, Me.Column1, Me.Column2, Me.colDescription})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgImages.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgImages.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgImages.Location = New System.Drawing.Point(3, 28)
        Me.dgImages.MultiSelect = False
        Me.dgImages.Name = "dgImages"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgImages.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgImages.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgImages.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgImages.Size = New System.Drawing.Size(568, 667)
        Me.dgImages.TabIndex = 0
        '
        'SelectCol
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.NullValue = False
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Window
        Me.SelectCol.DefaultCellStyle = DataGridViewCellStyle12
        Me.SelectCol.HeaderText = ""
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SelectCol.Width = 30
        '
        'Column1
        '
        Me.Column1.HeaderText = "Image"
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.Width = 105
        '
        'Column2
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle13
        Me.Column2.HeaderText = "Image Name"
        Me.Column2.MaxInputLength = 256
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 170
        '
        'colDescription
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colDescription.DefaultCellStyle = DataGridViewCellStyle11
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.MaxInputLength = 500
        Me.colDescription.Name = "colDescription"
        Me.colDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDescription.Width = 250
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.ForeColor = System.Drawing.Color.Transparent
        Me.Button5.Image = My.Resources.Resources.help
        Me.Button5.Location = New System.Drawing.Point(221, 345)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(23, 24)
        Me.Button5.TabIndex = 23
        Me.Button5.UseVisualStyleBackColor = False
        '
        'LinkLabel_Collapse
        '
        Me.LinkLabel_Collapse.AutoSize = True
        Me.LinkLabel_Collapse.Location = New System.Drawing.Point(73, 10)
        Me.LinkLabel_Collapse.Name = "LinkLabel_Collapse"
        Me.LinkLabel_Collapse.Size = New System.Drawing.Size(61, 13)
        Me.LinkLabel_Collapse.TabIndex = 7
        Me.LinkLabel_Collapse.TabStop = True
        Me.LinkLabel_Collapse.Text = "Collapse All"
        '
        'LinkLabel_Expand
        '
        Me.LinkLabel_Expand.AutoSize = True
        Me.LinkLabel_Expand.Location = New System.Drawing.Point(6, 10)
        Me.LinkLabel_Expand.Name = "LinkLabel_Expand"
        Me.LinkLabel_Expand.Size = New System.Drawing.Size(57, 13)
        Me.LinkLabel_Expand.TabIndex = 6
        Me.LinkLabel_Expand.TabStop = True
        Me.LinkLabel_Expand.Text = "Expand All"
        '
        'btnExportMacros
        '
        Me.btnExportMacros.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportMacros.Image = My.Resources.Resources.export
        Me.btnExportMacros.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExportMacros.Location = New System.Drawing.Point(3, 375)
        Me.btnExportMacros.Name = "btnExportMacros"
        Me.btnExportMacros.Size = New System.Drawing.Size(84, 23)
        Me.btnExportMacros.TabIndex = 5
        Me.btnExportMacros.Text = "Export All"
        Me.btnExportMacros.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExportMacros.UseVisualStyleBackColor = True
        '
        'btnImportMacros
        '
        Me.btnImportMacros.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportMacros.Image = My.Resources.Resources.import
        Me.btnImportMacros.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImportMacros.Location = New System.Drawing.Point(93, 375)
        Me.btnImportMacros.Name = "btnImportMacros"
        Me.btnImportMacros.Size = New System.Drawing.Size(131, 23)
        Me.btnImportMacros.TabIndex = 4
        Me.btnImportMacros.Text = "Import && Replace All"
        Me.btnImportMacros.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImportMacros.UseVisualStyleBackColor = True
        '
        'chkAutoHide
        '
        Me.chkAutoHide.AutoSize = True
        Me.chkAutoHide.Location = New System.Drawing.Point(169, 9)
        Me.chkAutoHide.Name = "chkAutoHide"
        Me.chkAutoHide.Size = New System.Drawing.Size(73, 17)
        Me.chkAutoHide.TabIndex = 0
        Me.chkAutoHide.Text = "Auto Hide"
        Me.chkAutoHide.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.ImageList = Me.ImageList1
        Me.TabControl2.Location = New System.Drawing.Point(3, 404)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(245, 290)
        Me.TabControl2.TabIndex = 4
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.txtMasterMacro)
        Me.TabPage3.Controls.Add(Me.btnUpdateMaster)
        Me.TabPage3.Controls.Add(Me.btnAddMaster)
        Me.TabPage3.ImageIndex = 0
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(237, 263)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Add Master Macro"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Enter Master Macro Name"
        '
        'txtMasterMacro
        '
        Me.txtMasterMacro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMasterMacro.Location = New System.Drawing.Point(6, 32)
        Me.txtMasterMacro.MaxLength = 50
        Me.txtMasterMacro.Name = "txtMasterMacro"
        Me.txtMasterMacro.Size = New System.Drawing.Size(219, 20)
        Me.txtMasterMacro.TabIndex = 1
        '
        'btnUpdateMaster
        '
        Me.btnUpdateMaster.Enabled = False
        Me.btnUpdateMaster.Image = My.Resources.Resources.update_data
        Me.btnUpdateMaster.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdateMaster.Location = New System.Drawing.Point(144, 222)
        Me.btnUpdateMaster.Name = "btnUpdateMaster"
        Me.btnUpdateMaster.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdateMaster.TabIndex = 3
        Me.btnUpdateMaster.Text = "Update"
        Me.btnUpdateMaster.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUpdateMaster.UseVisualStyleBackColor = True
        '
        'btnAddMaster
        '
        Me.btnAddMaster.Enabled = False
        Me.btnAddMaster.Image = My.Resources.Resources.add
        Me.btnAddMaster.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddMaster.Location = New System.Drawing.Point(63, 222)
        Me.btnAddMaster.Name = "btnAddMaster"
        Me.btnAddMaster.Size = New System.Drawing.Size(75, 23)
        Me.btnAddMaster.TabIndex = 2
        Me.btnAddMaster.Text = "Add"
        Me.btnAddMaster.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddMaster.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.txtNoteDesc)
        Me.TabPage4.Controls.Add(Me.Label5)
        Me.TabPage4.Controls.Add(Me.txtNoteName)
        Me.TabPage4.Controls.Add(Me.btnUpdateNote)
        Me.TabPage4.Controls.Add(Me.btnAddNote)
        Me.TabPage4.ImageIndex = 1
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(237, 263)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Add Note"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Description"
        '
        'txtNoteDesc
        '
        Me.txtNoteDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNoteDesc.Location = New System.Drawing.Point(6, 72)
        Me.txtNoteDesc.Multiline = True
        Me.txtNoteDesc.Name = "txtNoteDesc"
        Me.txtNoteDesc.Size = New System.Drawing.Size(219, 144)
        Me.txtNoteDesc.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Enter Note Name"
        '
        'txtNoteName
        '
        Me.txtNoteName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNoteName.Location = New System.Drawing.Point(6, 32)
        Me.txtNoteName.MaxLength = 50
        Me.txtNoteName.Name = "txtNoteName"
        Me.txtNoteName.Size = New System.Drawing.Size(219, 20)
        Me.txtNoteName.TabIndex = 1
        '
        'btnUpdateNote
        '
        Me.btnUpdateNote.Enabled = False
        Me.btnUpdateNote.Image = My.Resources.Resources.update_data
        Me.btnUpdateNote.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdateNote.Location = New System.Drawing.Point(144, 222)
        Me.btnUpdateNote.Name = "btnUpdateNote"
        Me.btnUpdateNote.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdateNote.TabIndex = 5
        Me.btnUpdateNote.Text = "Update"
        Me.btnUpdateNote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUpdateNote.UseVisualStyleBackColor = True
        '
        'btnAddNote
        '
        Me.btnAddNote.Enabled = False
        Me.btnAddNote.Image = My.Resources.Resources.add
        Me.btnAddNote.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddNote.Location = New System.Drawing.Point(63, 222)
        Me.btnAddNote.Name = "btnAddNote"
        Me.btnAddNote.Size = New System.Drawing.Size(75, 23)
        Me.btnAddNote.TabIndex = 4
        Me.btnAddNote.Text = "Add"
        Me.btnAddNote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddNote.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "macro.png")
        Me.ImageList1.Images.SetKeyName(1, "note.png")
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Enabled = False
        Me.btnDelete.Image = My.Resources.Resources.cross
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(93, 346)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(84, 23)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnUse
        '
        Me.btnUse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUse.Enabled = False
        Me.btnUse.Image = My.Resources.Resources.Paste
        Me.btnUse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUse.Location = New System.Drawing.Point(3, 346)
        Me.btnUse.Name = "btnUse"
        Me.btnUse.Size = New System.Drawing.Size(84, 23)
        Me.btnUse.TabIndex = 2
        Me.btnUse.Text = "Use It"
        Me.btnUse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUse.UseVisualStyleBackColor = True
        '
        'TreeView_Notes
        '
        Me.TreeView_Notes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView_Notes.HideSelection = False
        Me.TreeView_Notes.ImageIndex = 0
        Me.TreeView_Notes.ImageList = Me.ImageList1
        Me.TreeView_Notes.Location = New System.Drawing.Point(3, 27)
        Me.TreeView_Notes.Name = "TreeView_Notes"
        Me.TreeView_Notes.SelectedImageIndex = 0
        Me.TreeView_Notes.Size = New System.Drawing.Size(243, 315)
        Me.TreeView_Notes.TabIndex = 1
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 52)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.BackgroundImage = My.Resources.Resources.banner
        Me.SplitContainer3.Panel1.Controls.Add(Me.Label9)
        Me.SplitContainer3.Panel1.Controls.Add(Me.PictureBox1)
        Me.SplitContainer3.Panel1Collapsed = True
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.PanelBtn)
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer3.Size = New System.Drawing.Size(1184, 702)
        Me.SplitContainer3.SplitterDistance = 91
        Me.SplitContainer3.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.Window
        Me.Label9.Location = New System.Drawing.Point(24, 12)
        Me.Label9.MaximumSize = New System.Drawing.Size(500, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(497, 64)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = resources.GetString("Label9.Text")
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.PayPalDonate
        Me.PictureBox1.Location = New System.Drawing.Point(813, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(126, 77)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'PanelBtn
        '
        Me.PanelBtn.Controls.Add(Me.Button2)
        Me.PanelBtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelBtn.Location = New System.Drawing.Point(1158, 0)
        Me.PanelBtn.Name = "PanelBtn"
        Me.PanelBtn.Size = New System.Drawing.Size(26, 702)
        Me.PanelBtn.TabIndex = 7
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Button2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = My.Resources.Resources.MacroNote
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.Location = New System.Drawing.Point(2, 0)
        Me.Button2.MaximumSize = New System.Drawing.Size(24, 167)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(22, 164)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Macro  Note"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button2.UseVisualStyleBackColor = True
        '
        'MenuStrip2
        '
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.project_StripMenuItem, Me.settings_StripMenuItem, Me.helpToolStripMenuItem})
        Me.MenuStrip2.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.Size = New System.Drawing.Size(1184, 24)
        Me.MenuStrip2.TabIndex = 3
        Me.MenuStrip2.Text = "MenuStrip2"
        '
        'project_StripMenuItem
        '
        Me.project_StripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.new_MenuItem, Me.openmenuitem, Me.savemenuitem, Me.closemenuitem, Me.toolStripSeparator11, Me.openfoldermenuitem, Me.toolStripSeparator9, Me.recentprojectsmenuitem, Me.toolStripSeparator10, Me.exit_MenuItem})
        Me.project_StripMenuItem.Name = "project_StripMenuItem"
        Me.project_StripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.project_StripMenuItem.Text = "&File"
        '
        'new_MenuItem
        '
        Me.new_MenuItem.Image = My.Resources.Resources._new
        Me.new_MenuItem.Name = "new_MenuItem"
        Me.new_MenuItem.Size = New System.Drawing.Size(179, 22)
        Me.new_MenuItem.Text = "&New Project"
        '
        'openmenuitem
        '
        Me.openmenuitem.Image = My.Resources.Resources.open
        Me.openmenuitem.Name = "openmenuitem"
        Me.openmenuitem.Size = New System.Drawing.Size(179, 22)
        Me.openmenuitem.Text = "&Open Project"
        '
        'savemenuitem
        '
        Me.savemenuitem.Enabled = False
        Me.savemenuitem.Image = My.Resources.Resources.save
        Me.savemenuitem.Name = "savemenuitem"
        Me.savemenuitem.Size = New System.Drawing.Size(179, 22)
        Me.savemenuitem.Text = "&Save Project"
        '
        'closemenuitem
        '
        Me.closemenuitem.Enabled = False
        Me.closemenuitem.Image = My.Resources.Resources.Cross_Black
        Me.closemenuitem.Name = "closemenuitem"
        Me.closemenuitem.Size = New System.Drawing.Size(179, 22)
        Me.closemenuitem.Text = "&Close Project"
        '
        'toolStripSeparator11
        '
        Me.toolStripSeparator11.Name = "toolStripSeparator11"
        Me.toolStripSeparator11.Size = New System.Drawing.Size(176, 6)
        '
        'openfoldermenuitem
        '
        Me.openfoldermenuitem.Enabled = False
        Me.openfoldermenuitem.Name = "openfoldermenuitem"
        Me.openfoldermenuitem.Size = New System.Drawing.Size(179, 22)
        Me.openfoldermenuitem.Text = "Open &Project Folder"
        '
        'toolStripSeparator9
        '
        Me.toolStripSeparator9.Name = "toolStripSeparator9"
        Me.toolStripSeparator9.Size = New System.Drawing.Size(176, 6)
        '
        'recentprojectsmenuitem
        '
        Me.recentprojectsmenuitem.Name = "recentprojectsmenuitem"
        Me.recentprojectsmenuitem.Size = New System.Drawing.Size(179, 22)
        Me.recentprojectsmenuitem.Text = "Recent Projects"
        '
        'toolStripSeparator10
        '
        Me.toolStripSeparator10.Name = "toolStripSeparator10"
        Me.toolStripSeparator10.Size = New System.Drawing.Size(176, 6)
        '
        'exit_MenuItem
        '
        Me.exit_MenuItem.Image = My.Resources.Resources._exit
        Me.exit_MenuItem.Name = "exit_MenuItem"
        Me.exit_MenuItem.Size = New System.Drawing.Size(179, 22)
        Me.exit_MenuItem.Text = "E&xit"
        '
        'settings_StripMenuItem
        '
        Me.settings_StripMenuItem.Name = "settings_StripMenuItem"
        Me.settings_StripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.settings_StripMenuItem.Text = "&Settings"
        '
        'helpToolStripMenuItem
        '
        Me.helpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.registertoolstripMenuItem, Me.howtoregisterToolStripMenuItem, Me.userguideMenuItem, Me.aboutToolStripMenuItem})
        Me.helpToolStripMenuItem.Name = "helpToolStripMenuItem"
        Me.helpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.helpToolStripMenuItem.Text = "&Help"
        '
        'registertoolstripMenuItem
        '
        Me.registertoolstripMenuItem.Image = My.Resources.Resources.register
        Me.registertoolstripMenuItem.Name = "registertoolstripMenuItem"
        Me.registertoolstripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.registertoolstripMenuItem.Text = "&Register Now"
        Me.registertoolstripMenuItem.Visible = False
        '
        'howtoregisterToolStripMenuItem
        '
        Me.howtoregisterToolStripMenuItem.Image = My.Resources.Resources.help
        Me.howtoregisterToolStripMenuItem.Name = "howtoregisterToolStripMenuItem"
        Me.howtoregisterToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.howtoregisterToolStripMenuItem.Text = "&How to Register"
        Me.howtoregisterToolStripMenuItem.Visible = False
        '
        'userguideMenuItem
        '
        Me.userguideMenuItem.Image = My.Resources.Resources.help
        Me.userguideMenuItem.Name = "userguideMenuItem"
        Me.userguideMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.userguideMenuItem.Text = "&User Guide"
        Me.userguideMenuItem.Visible = False
        '
        'aboutToolStripMenuItem
        '
        Me.aboutToolStripMenuItem.Image = My.Resources.Resources.about
        Me.aboutToolStripMenuItem.Name = "aboutToolStripMenuItem"
        Me.aboutToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.aboutToolStripMenuItem.Text = "&About"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newToolStripButton, Me.openToolStripButton, Me.saveToolStripButton, Me.closeToolStripButton, Me.hideToolStripButton, Me.exitToolStripButton})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1184, 25)
        Me.ToolStrip2.TabIndex = 4
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'newToolStripButton
        '
        Me.newToolStripButton.Image = My.Resources.Resources._new
        Me.newToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.newToolStripButton.Margin = New System.Windows.Forms.Padding(0, 1, 30, 2)
        Me.newToolStripButton.Name = "newToolStripButton"
        Me.newToolStripButton.Size = New System.Drawing.Size(91, 22)
        Me.newToolStripButton.Text = "New Project"
        '
        'openToolStripButton
        '
        Me.openToolStripButton.Image = My.Resources.Resources.open
        Me.openToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.openToolStripButton.Margin = New System.Windows.Forms.Padding(0, 1, 30, 2)
        Me.openToolStripButton.Name = "openToolStripButton"
        Me.openToolStripButton.Size = New System.Drawing.Size(96, 22)
        Me.openToolStripButton.Text = "Open Project"
        '
        'saveToolStripButton
        '
        Me.saveToolStripButton.Enabled = False
        Me.saveToolStripButton.Image = My.Resources.Resources.save
        Me.saveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.saveToolStripButton.Margin = New System.Windows.Forms.Padding(0, 1, 30, 2)
        Me.saveToolStripButton.Name = "saveToolStripButton"
        Me.saveToolStripButton.Size = New System.Drawing.Size(91, 22)
        Me.saveToolStripButton.Text = "Save Project"
        '
        'closeToolStripButton
        '
        Me.closeToolStripButton.Enabled = False
        Me.closeToolStripButton.Image = My.Resources.Resources.Cross_Black
        Me.closeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.closeToolStripButton.Margin = New System.Windows.Forms.Padding(0, 1, 30, 2)
        Me.closeToolStripButton.Name = "closeToolStripButton"
        Me.closeToolStripButton.Size = New System.Drawing.Size(96, 22)
        Me.closeToolStripButton.Text = "Close Project"
        '
        'hideToolStripButton
        '
        Me.hideToolStripButton.CheckOnClick = True
        Me.hideToolStripButton.Image = My.Resources.Resources.hidepanel
        Me.hideToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.hideToolStripButton.Margin = New System.Windows.Forms.Padding(0, 1, 30, 2)
        Me.hideToolStripButton.Name = "hideToolStripButton"
        Me.hideToolStripButton.Size = New System.Drawing.Size(124, 22)
        Me.hideToolStripButton.Text = "Hide Project Panel"
        '
        'exitToolStripButton
        '
        Me.exitToolStripButton.Image = My.Resources.Resources._exit
        Me.exitToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.exitToolStripButton.Name = "exitToolStripButton"
        Me.exitToolStripButton.Size = New System.Drawing.Size(46, 22)
        Me.exitToolStripButton.Text = "Exit"
        '
        'DataGridViewImageColumn1
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.NullValue = Nothing
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Window
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewImageColumn1.HeaderText = "Move Up"
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.up
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.Width = 60
        '
        'DataGridViewImageColumn2
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.NullValue = Nothing
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Window
        Me.DataGridViewImageColumn2.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewImageColumn2.HeaderText = "Move Down"
        Me.DataGridViewImageColumn2.Image = My.Resources.Resources.down
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn2.Width = 60
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.HeaderText = ""
        Me.DataGridViewImageColumn3.Image = My.Resources.Resources.cancelled_icon
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.Width = 60
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.MenuStrip2)
        Me.Controls.Add(Me.SplitContainer3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1200, 800)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PicPal"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.numTotalFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.dgImages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBtn.ResumeLayout(False)
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

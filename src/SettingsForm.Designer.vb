<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtLogFilesFolder = New System.Windows.Forms.TextBox()
        Me.btnLogFilesFolder = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtOutputProject = New System.Windows.Forms.TextBox()
        Me.btnOutputFolder = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFolderProject = New System.Windows.Forms.TextBox()
        Me.btnProjectFolder = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.comboBox_CompaniesDefault = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkAddFileNames = New System.Windows.Forms.CheckBox()
        Me.cmbNumPics = New System.Windows.Forms.ComboBox()
        Me.chkPDF = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.comboBox_ReduceImageSize = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkAddImageSize = New System.Windows.Forms.CheckBox()
        Me.chkRename = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkCreateZip = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.lstCompanies = New System.Windows.Forms.ListView()
        Me.columnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(685, 372)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtLogFilesFolder)
        Me.TabPage1.Controls.Add(Me.btnLogFilesFolder)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.txtOutputProject)
        Me.TabPage1.Controls.Add(Me.btnOutputFolder)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtFolderProject)
        Me.TabPage1.Controls.Add(Me.btnProjectFolder)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(677, 346)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Default Settings"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtLogFilesFolder
        '
        Me.txtLogFilesFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtLogFilesFolder.Location = New System.Drawing.Point(126, 295)
        Me.txtLogFilesFolder.Name = "txtLogFilesFolder"
        Me.txtLogFilesFolder.ReadOnly = True
        Me.txtLogFilesFolder.Size = New System.Drawing.Size(477, 20)
        Me.txtLogFilesFolder.TabIndex = 25
        '
        'btnLogFilesFolder
        '
        Me.btnLogFilesFolder.Image = Global.PICPAL.My.Resources.Resources.folder_image
        Me.btnLogFilesFolder.Location = New System.Drawing.Point(609, 292)
        Me.btnLogFilesFolder.Name = "btnLogFilesFolder"
        Me.btnLogFilesFolder.Size = New System.Drawing.Size(23, 24)
        Me.btnLogFilesFolder.TabIndex = 26
        Me.btnLogFilesFolder.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 298)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Log Files Folder"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.Color.Transparent
        Me.Button1.Image = Global.PICPAL.My.Resources.Resources.help
        Me.Button1.Location = New System.Drawing.Point(638, 265)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(23, 24)
        Me.Button1.TabIndex = 23
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.ForeColor = System.Drawing.Color.Transparent
        Me.Button3.Image = Global.PICPAL.My.Resources.Resources.help
        Me.Button3.Location = New System.Drawing.Point(638, 239)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(23, 24)
        Me.Button3.TabIndex = 22
        Me.Button3.UseVisualStyleBackColor = False
        '
        'txtOutputProject
        '
        Me.txtOutputProject.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutputProject.Location = New System.Drawing.Point(126, 269)
        Me.txtOutputProject.Name = "txtOutputProject"
        Me.txtOutputProject.ReadOnly = True
        Me.txtOutputProject.Size = New System.Drawing.Size(477, 20)
        Me.txtOutputProject.TabIndex = 13
        '
        'btnOutputFolder
        '
        Me.btnOutputFolder.Image = Global.PICPAL.My.Resources.Resources.folder_image
        Me.btnOutputFolder.Location = New System.Drawing.Point(609, 266)
        Me.btnOutputFolder.Name = "btnOutputFolder"
        Me.btnOutputFolder.Size = New System.Drawing.Size(23, 24)
        Me.btnOutputFolder.TabIndex = 14
        Me.btnOutputFolder.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 272)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Default Output Folder"
        '
        'txtFolderProject
        '
        Me.txtFolderProject.BackColor = System.Drawing.SystemColors.Window
        Me.txtFolderProject.Location = New System.Drawing.Point(126, 243)
        Me.txtFolderProject.Name = "txtFolderProject"
        Me.txtFolderProject.ReadOnly = True
        Me.txtFolderProject.Size = New System.Drawing.Size(477, 20)
        Me.txtFolderProject.TabIndex = 10
        '
        'btnProjectFolder
        '
        Me.btnProjectFolder.Image = Global.PICPAL.My.Resources.Resources.folder_image
        Me.btnProjectFolder.Location = New System.Drawing.Point(609, 240)
        Me.btnProjectFolder.Name = "btnProjectFolder"
        Me.btnProjectFolder.Size = New System.Drawing.Size(23, 24)
        Me.btnProjectFolder.TabIndex = 11
        Me.btnProjectFolder.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 246)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(109, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Default Project Folder"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.comboBox_CompaniesDefault)
        Me.GroupBox7.Location = New System.Drawing.Point(339, 173)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(319, 59)
        Me.GroupBox7.TabIndex = 8
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Company Info"
        '
        'comboBox_CompaniesDefault
        '
        Me.comboBox_CompaniesDefault.FormattingEnabled = True
        Me.comboBox_CompaniesDefault.Location = New System.Drawing.Point(12, 29)
        Me.comboBox_CompaniesDefault.Name = "comboBox_CompaniesDefault"
        Me.comboBox_CompaniesDefault.Size = New System.Drawing.Size(282, 21)
        Me.comboBox_CompaniesDefault.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkAddFileNames)
        Me.GroupBox6.Controls.Add(Me.cmbNumPics)
        Me.GroupBox6.Controls.Add(Me.chkPDF)
        Me.GroupBox6.Location = New System.Drawing.Point(339, 101)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(319, 66)
        Me.GroupBox6.TabIndex = 7
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "PDF"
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
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(413, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Updating the default settings will not update an existing or open project"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.comboBox_ReduceImageSize)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 45)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(318, 63)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Reduce image size to"
        '
        'comboBox_ReduceImageSize
        '
        Me.comboBox_ReduceImageSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBox_ReduceImageSize.FormattingEnabled = True
        Me.comboBox_ReduceImageSize.Items.AddRange(New Object() {"No Resize", "320 x 240", "640 x 480", "800 x 600", "1024 x 768", "1920 x 1080"})
        Me.comboBox_ReduceImageSize.Location = New System.Drawing.Point(16, 24)
        Me.comboBox_ReduceImageSize.Name = "comboBox_ReduceImageSize"
        Me.comboBox_ReduceImageSize.Size = New System.Drawing.Size(278, 21)
        Me.comboBox_ReduceImageSize.TabIndex = 6
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkAddImageSize)
        Me.GroupBox4.Controls.Add(Me.chkRename)
        Me.GroupBox4.Location = New System.Drawing.Point(11, 114)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(318, 118)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Rename"
        '
        'chkAddImageSize
        '
        Me.chkAddImageSize.AutoSize = True
        Me.chkAddImageSize.Location = New System.Drawing.Point(16, 59)
        Me.chkAddImageSize.Name = "chkAddImageSize"
        Me.chkAddImageSize.Size = New System.Drawing.Size(158, 17)
        Me.chkAddImageSize.TabIndex = 2
        Me.chkAddImageSize.Text = "Add image size in file names"
        Me.chkAddImageSize.UseVisualStyleBackColor = True
        '
        'chkRename
        '
        Me.chkRename.AutoSize = True
        Me.chkRename.Location = New System.Drawing.Point(16, 36)
        Me.chkRename.Name = "chkRename"
        Me.chkRename.Size = New System.Drawing.Size(139, 17)
        Me.chkRename.TabIndex = 0
        Me.chkRename.Text = "Auto rename all pictures"
        Me.chkRename.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.chkCreateZip)
        Me.GroupBox5.Location = New System.Drawing.Point(339, 45)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(319, 50)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Compression"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(102, 19)
        Me.Label3.MaximumSize = New System.Drawing.Size(200, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(188, 26)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Check this box to create an additional ZIP file containing the pictures."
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
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.btnRemove)
        Me.TabPage3.Controls.Add(Me.btnAdd)
        Me.TabPage3.Controls.Add(Me.btnEdit)
        Me.TabPage3.Controls.Add(Me.lstCompanies)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(677, 346)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Manage Company Info"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Companies List"
        '
        'btnRemove
        '
        Me.btnRemove.Enabled = False
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRemove.Location = New System.Drawing.Point(511, 314)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 26)
        Me.btnRemove.TabIndex = 14
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(430, 314)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 26)
        Me.btnAdd.TabIndex = 13
        Me.btnAdd.Text = "Add"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = False
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.Location = New System.Drawing.Point(592, 314)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(75, 26)
        Me.btnEdit.TabIndex = 15
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'lstCompanies
        '
        Me.lstCompanies.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstCompanies.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader2, Me.columnHeader3})
        Me.lstCompanies.FullRowSelect = True
        Me.lstCompanies.HideSelection = False
        Me.lstCompanies.Location = New System.Drawing.Point(6, 29)
        Me.lstCompanies.Name = "lstCompanies"
        Me.lstCompanies.Size = New System.Drawing.Size(663, 279)
        Me.lstCompanies.TabIndex = 16
        Me.lstCompanies.UseCompatibleStateImageBehavior = False
        Me.lstCompanies.View = System.Windows.Forms.View.Details
        '
        'columnHeader1
        '
        Me.columnHeader1.Text = "Short Code"
        Me.columnHeader1.Width = 100
        '
        'columnHeader2
        '
        Me.columnHeader2.Text = "Name"
        Me.columnHeader2.Width = 140
        '
        'columnHeader3
        '
        Me.columnHeader3.Text = "Information"
        Me.columnHeader3.Width = 340
        '
        'btnApply
        '
        Me.btnApply.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnApply.Image = Global.PICPAL.My.Resources.Resources.tick
        Me.btnApply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnApply.Location = New System.Drawing.Point(249, 385)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(87, 26)
        Me.btnApply.TabIndex = 4
        Me.btnApply.Text = "Save"
        Me.btnApply.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = Global.PICPAL.My.Resources.Resources.Cross_Black
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(343, 385)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button6.BackColor = System.Drawing.Color.Transparent
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button6.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.ForeColor = System.Drawing.Color.Transparent
        Me.Button6.Image = Global.PICPAL.My.Resources.Resources.help
        Me.Button6.Location = New System.Drawing.Point(4, 386)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(23, 24)
        Me.Button6.TabIndex = 26
        Me.Button6.UseVisualStyleBackColor = False
        '
        'SettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(685, 420)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SettingsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAddImageSize As System.Windows.Forms.CheckBox
    Friend WithEvents chkRename As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkCreateZip As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents comboBox_CompaniesDefault As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAddFileNames As System.Windows.Forms.CheckBox
    Friend WithEvents cmbNumPics As System.Windows.Forms.ComboBox
    Friend WithEvents chkPDF As System.Windows.Forms.CheckBox
    Private WithEvents btnApply As System.Windows.Forms.Button
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents comboBox_ReduceImageSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFolderProject As System.Windows.Forms.TextBox
    Friend WithEvents btnProjectFolder As System.Windows.Forms.Button
    Friend WithEvents txtOutputProject As System.Windows.Forms.TextBox
    Friend WithEvents btnOutputFolder As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents btnRemove As System.Windows.Forms.Button
    Private WithEvents btnAdd As System.Windows.Forms.Button
    Private WithEvents btnEdit As System.Windows.Forms.Button
    Private WithEvents lstCompanies As System.Windows.Forms.ListView
    Private WithEvents columnHeader1 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader2 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtLogFilesFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnLogFilesFolder As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
End Class

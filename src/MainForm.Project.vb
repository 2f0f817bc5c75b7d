' Runs the main form's project workflow: creating, opening, saving and closing the current
' project, copying its settings between the form's controls and the project object, and importing
' or exporting the note macro tree as CSV. The shared state is m_CurrentProject, which is Nothing
' while no project is open, and its m_HasChanges flag. The change handlers set that flag through
' MarkChanged, and it is cleared after a load or a save. Opening goes through OpenProject or
' new_MenuItem_Click, which close any previous project first. LoadCurrentinGUI then pushes the
' project into the controls, and SaveProject pulls them back through UpdateCurrentFromGUI before
' writing XML. Each open also updates the recent-project list in m_AppSettings, and
' LoadRecentProjects rebuilds the menu from that list.
Imports System.IO
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "ToolPanelButtonFunctions"
    ''' <summary>
    ''' Checks every image row and sets IsChecked on the FileEntry at the same index. Grid row i
    ''' must match FileEntry(i), which holds because RefreshImages adds rows in FileEntry order.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        If (Me.dgImages.SelectedCells.Count > 0) AndAlso (Me.dgImages.SelectedCells(0).ColumnIndex = 0) Then
            Me.dgImages.Rows(Me.dgImages.SelectedCells(0).RowIndex).Cells(0).Selected = True
        End If
        ' Commits any pending checkbox edit first, so the committed edit cannot overwrite the
        ' values assigned in the loop below.
        If Me.dgImages.IsCurrentCellInEditMode Then
            Me.dgImages.EndEdit()
        End If
        Dim i As Integer
        For i = 0 To Me.dgImages.Rows.Count - 1
            If Me.dgImages.Rows(i).Cells(0).IsInEditMode Then
                ' Toggling ReadOnly twice restores its value. The only lasting effect is whatever
                ' the grid does when ReadOnly changes on a cell that is still in edit mode.
                Me.dgImages.Rows(i).Cells(0).ReadOnly = Not Me.dgImages.Rows(i).Cells(0).ReadOnly
                Me.dgImages.Rows(i).Cells(0).ReadOnly = Not Me.dgImages.Rows(i).Cells(0).ReadOnly
            End If
        Next
        Dim iRow As Integer
        For iRow = 0 To Me.dgImages.Rows.Count - 1
            Dim row As DataGridViewRow = Me.dgImages.Rows(iRow)
            row.Cells(0).Value = True
            If Not (m_CurrentProject Is Nothing) Then
                m_CurrentProject.m_Project.FileEntry(iRow).IsChecked = True
            End If
        Next
        ' Reloads the current cell's editor from its new value so the visible checkbox matches the
        ' assignment.
        Me.dgImages.RefreshEdit()
        If Not (m_CurrentProject Is Nothing) Then
            ' The new check states are only flagged as changed, not saved; they are written by
            ' SaveProject or offered for saving by CloseProject.
            m_CurrentProject.m_HasChanges = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the check-all handler. It clears every row's checkbox and every
    ''' FileEntry.IsChecked, with the same commit-then-assign order.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        If (Me.dgImages.SelectedCells.Count > 0) AndAlso (Me.dgImages.SelectedCells(0).ColumnIndex = 0) Then
            Me.dgImages.Rows(Me.dgImages.SelectedCells(0).RowIndex).Cells(0).Selected = True
        End If
        If Me.dgImages.IsCurrentCellInEditMode Then
            Me.dgImages.EndEdit()
        End If
        Dim i As Integer
        For i = 0 To Me.dgImages.Rows.Count - 1
            If Me.dgImages.Rows(i).Cells(0).IsInEditMode Then
                Me.dgImages.Rows(i).Cells(0).ReadOnly = Not Me.dgImages.Rows(i).Cells(0).ReadOnly
                Me.dgImages.Rows(i).Cells(0).ReadOnly = Not Me.dgImages.Rows(i).Cells(0).ReadOnly
            End If
        Next
        Dim iRow As Integer
        For iRow = 0 To Me.dgImages.Rows.Count - 1
            Dim row As DataGridViewRow = Me.dgImages.Rows(iRow)
            row.Cells(0).Value = False
            If Not (m_CurrentProject Is Nothing) Then
                m_CurrentProject.m_Project.FileEntry(iRow).IsChecked = False
            End If
        Next
        Me.dgImages.RefreshEdit()
        If Not (m_CurrentProject Is Nothing) Then
            m_CurrentProject.m_HasChanges = True
        End If
    End Sub

    ''' <summary>
    ''' Deletes the files of all checked rows from the project and the grid, then saves the project
    ''' at once rather than waiting for the save command.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        If Me.dgImages.IsCurrentCellInEditMode Then
            Me.dgImages.EndEdit()
        End If
        Dim i As Integer
        For i = 0 To Me.dgImages.Rows.Count - 1
            If Me.dgImages.Rows(i).Cells(0).IsInEditMode Then
                Me.dgImages.Rows(i).Cells(0).ReadOnly = Not Me.dgImages.Rows(i).Cells(0).ReadOnly
                Me.dgImages.Rows(i).Cells(0).ReadOnly = Not Me.dgImages.Rows(i).Cells(0).ReadOnly
            End If
        Next
        Dim iRow As Integer
        ' Walks from the last row to the first so removing a row never shifts a row not yet
        ' visited. With rows 0 to 4 and rows 1 and 3 checked, row 3 goes first and row 1 still
        ' sits at index 1.
        For iRow = Me.dgImages.Rows.Count - 1 To 0 Step -1
            Dim row As DataGridViewRow = Me.dgImages.Rows(iRow)
            If row.Cells(0).Value = True Then
                If Not (m_CurrentProject Is Nothing) Then
                    ' A row leaves the grid only when DeleteFileinProject reports success, which
                    ' keeps grid indexes aligned with FileEntry indexes for later rows.
                    If m_CurrentProject.DeleteFileinProject(row.Index) Then
                        Me.dgImages.Rows.Remove(row)
                    End If
                End If
                ' Runs for each checked row, so the counter also refreshes after a deletion that
                ' failed.
                RefreshNumberofFiles()
            End If
        Next
        SaveProject()
        Me.dgImages.RefreshEdit()
    End Sub

#End Region

    Private Sub TreeView_Notes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView_Notes.DoubleClick
        ' A double-click on a note acts like the Use button, but only while that button is
        ' enabled.
        If (Me.btnUse.Enabled = True) Then
            Me.btnUse_Click(sender, e)
        End If
    End Sub

    Private Sub settings_StripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles settings_StripMenuItem.Click
        Dim setting_form As New SettingsForm()
        setting_form.frmMain = Me
        ' The selection is remembered before the dialog because RefreshCombo rebuilds the list. It
        ' is restored only if still in range: index 3 survives when the new list has at least four
        ' items.
        Dim iSelIndex As Integer = cmbCompanyList.SelectedIndex
        setting_form.ShowDialog()
        RefreshCombo()
        If (iSelIndex < cmbCompanyList.Items.Count) Then
            cmbCompanyList.SelectedIndex = iSelIndex
        End If
    End Sub

    Private Sub exit_MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exit_MenuItem.Click, exitToolStripButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enables or disables the project input controls together. The rename-related controls follow
    ''' chkRename instead of the parameter.
    ''' </summary>
    Private Sub EnableDisableProjectControls(ByVal enabled As Boolean)
        txtFolder.Enabled = enabled
        txtOutputFolder.Enabled = enabled
        btnOpenFolder.Enabled = enabled
        btnBrowse.Enabled = enabled

        btnAddFiles.Enabled = enabled
        btnAddFolder.Enabled = enabled
        btnConvert.Enabled = enabled

        chkSize0.Enabled = enabled
        chkSize1.Enabled = enabled
        chkSize2.Enabled = enabled
        chkSize3.Enabled = enabled
        chkSize4.Enabled = enabled
        chkCreateZip.Enabled = enabled

        chkRename.Enabled = enabled
        ' The rename button depends only on the checkbox and the text: it is usable when
        ' auto-rename is off and some rename text exists, even while the other controls are
        ' disabled.
        btnRename.Enabled = Not (chkRename.Checked) And (txtReName.Text.Length > 0)
        txtReName.Enabled = chkRename.Checked
        chkAddImageSize.Enabled = chkRename.Checked
        ' Column 2 of the grid becomes read-only whenever auto-rename is checked.
        dgImages.Columns(2).ReadOnly = chkRename.Checked

        chkPDF.Enabled = enabled
        cmbNumPics.Enabled = enabled
        chkAddFileNames.Enabled = enabled

        cmbCompanyList.Enabled = enabled
        txtInsuranceCarrier.Enabled = enabled
        txtPolicyNumber.Enabled = enabled
        txtClaimNumber.Enabled = enabled
        txtFirstName.Enabled = enabled
        txtLastName.Enabled = enabled
        txtAddress.Enabled = enabled
        txtCity.Enabled = enabled
        cmbState.Enabled = enabled
        txtZip.Enabled = enabled

    End Sub
    Private Sub new_MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles new_MenuItem.Click, newToolStripButton.Click
        Dim new_form As New NewProjectForm
        new_form.frmMain = Me
        ' The dialog supplies the new project in m_SelectedProject. Any open project is closed,
        ' with a save prompt, before it is replaced.
        Dim result As DialogResult = new_form.ShowDialog()
        If (result = DialogResult.OK) Then
            If (Not m_CurrentProject Is Nothing) AndAlso (CloseProject(True) = False) Then
                Return
            End If
            m_CurrentProject = new_form.m_SelectedProject
            m_CurrentProject.Initialize(m_CurrentProject.m_Project, m_CurrentProject.m_Project.ProjectName, m_CurrentProject.m_Project.ProjectFolder)

            ' Runs before the first SaveToXML, so the file written next already holds whatever
            ' InitFromSettings changes.
            m_AppSettings.InitFromSettings(m_CurrentProject)
            AppProject.SaveToXML(m_CurrentProject.m_Project, m_CurrentProject.ProjectFilePath)

            LoadCurrentinGUI()
            ' Filling the controls fires their change handlers, which call MarkChanged; clearing
            ' the flag afterwards keeps a fresh project from showing as modified.
            m_CurrentProject.m_HasChanges = False
            EnableDisableProjectControls(True)
            EnableDisableProjectMenu(True)
            Dim link As New ProjectLink()
            m_CurrentProject.CopyLinkFromProject(link)
            ' The new project goes to the head of the recent list, then the list is sorted and the
            ' menu rebuilt from it.
            m_AppSettings.m_Settings.RecentProjects.Insert(0, link)
            m_AppSettings.SortProjects()
            LoadRecentProjects()
        End If
    End Sub
    Private Sub openmenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openmenuitem.Click, openToolStripButton.Click
        Dim open_form As New RecentProjectsForm
        open_form.frmMain = Me
        Dim result As DialogResult = open_form.ShowDialog()
        If (result = DialogResult.OK) Then
            OpenProject(open_form.selectedPath)
        End If
    End Sub

    Private Delegate Sub EnableDisableDelegate(ByVal enable As Boolean)

    ''' <summary>
    ''' Can be called from any thread. Off the UI thread it re-invokes itself through the delegate,
    ''' so the controls are only touched on the thread that owns them.
    ''' </summary>
    Private Sub EnableDisableProjectMenu(ByVal enable As Boolean)
        If (Me.InvokeRequired) Then
            Dim d As New EnableDisableDelegate(AddressOf EnableDisableProjectMenu)
            Me.Invoke(d, New Object() {enable})
        Else
            closemenuitem.Enabled = enable
            savemenuitem.Enabled = enable
            openfoldermenuitem.Enabled = enable
            closeToolStripButton.Enabled = enable
            saveToolStripButton.Enabled = enable
        End If
    End Sub
    ''' <summary>
    ''' Opens the project file at sProjectPath. Reopening the current path, compared
    ''' case-insensitively, does nothing, and a False from CloseProject stops the open.
    ''' </summary>
    Private Sub OpenProject(ByVal sProjectPath As String)
        If Not (m_CurrentProject Is Nothing) Then
            If (m_CurrentProject.ProjectFilePath.ToUpperInvariant() = sProjectPath.ToUpperInvariant()) Then
                Return
            ElseIf (CloseProject(True) = False) Then
                Return
            End If
        End If
        m_CurrentProject = New AppProject
        ' LoadFromXML may yield Nothing, which leads to the error branch below.
        m_CurrentProject.m_Project = AppProject.LoadFromXML(sProjectPath)
        Dim sDirPath As String = Path.GetDirectoryName(sProjectPath)

        ' The project folder is taken from where the file now lies. If it differs from the stored
        ' ProjectFolder, the folders are relocated and saved at once. Example: with ProjectFolder
        ' C:\A, OutputFolder C:\A\Out and the file now in D:\B, OutputFolder becomes the output
        ' folder name under D:\B and ProjectFolder becomes D:\B.
        If (Not (m_CurrentProject.m_Project Is Nothing)) AndAlso (sDirPath.ToUpperInvariant() <> m_CurrentProject.m_Project.ProjectFolder.ToUpperInvariant()) Then
            ' Only an output folder that lay under the old project folder is moved; an output
            ' folder elsewhere is kept.
            If (m_CurrentProject.m_Project.OutputFolder.ToUpperInvariant().StartsWith(m_CurrentProject.m_Project.ProjectFolder.ToUpperInvariant())) Then
                m_CurrentProject.m_Project.OutputFolder = Path.Combine(sDirPath, ConstantValues.OutputFolderName)
            End If
            m_CurrentProject.m_Project.ProjectFolder = sDirPath
            AppProject.SaveToXML(m_CurrentProject.m_Project, m_CurrentProject.ProjectFilePath)
        End If

        If Not (m_CurrentProject.m_Project Is Nothing) Then
            m_CurrentProject.m_Project.lastaccessTime = System.DateTime.Now
            ' A path not yet in the recent list is added at its head; a known path only gets its
            ' access time updated. The list is then sorted and the menu rebuilt.
            If (m_AppSettings.IsProjectAdded(m_CurrentProject.ProjectFilePath) = False) Then
                Dim link As New ProjectLink()
                m_CurrentProject.CopyLinkFromProject(link)
                m_AppSettings.m_Settings.RecentProjects.Insert(0, link)
            Else
                m_AppSettings.UpdateAccessTime(m_CurrentProject.m_Project)
            End If
            m_AppSettings.SortProjects()
            LoadRecentProjects()

            If Not (m_CurrentProject Is Nothing) Then
                LoadCurrentinGUI()
            End If
            EnableDisableProjectControls(True)

            ' The project menu is enabled here only when the project has files. An empty project
            ' leaves the menu as the earlier close left it.
            If (Not (m_CurrentProject Is Nothing)) And (m_CurrentProject.m_Project.FileEntry.Count > 0) Then
                EnableDisableProjectMenu(True)
            End If
            ' Cleared last, after the relocation, the access-time update and the change handlers
            ' fired by LoadCurrentinGUI, so none of these count as user edits.
            m_CurrentProject.m_HasChanges = False
        Else
            MessageBox.Show("Failed to open project, the project may have been removed from the Projects folder.", "PicPal")
            ' A file that failed to load is dropped from the recent list, and the form returns to
            ' the no-project state.
            m_AppSettings.RemoveProject(sProjectPath)
            m_CurrentProject = Nothing
            EnableDisableProjectMenu(False)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the recent-projects submenu from the sorted list, capped at six entries. Each
    ''' item's text is its position and name, such as "1 - Name", and its Tag holds the project file
    ''' path that RecentProject_Click opens.
    ''' </summary>
    Private Sub LoadRecentProjects()
        recentprojectsmenuitem.DropDown.Items.Clear()
        For i As Integer = 0 To m_AppSettings.m_Settings.RecentProjects.Count - 1
            If (i >= 6) Then     'only show 6 most recent projects
                Exit For
            End If
            Dim newMenuItem As New ToolStripMenuItem()
            newMenuItem.Name = "RecentProject" & i.ToString()
            newMenuItem.Text = (i + 1).ToString() & " - " & m_AppSettings.m_Settings.RecentProjects(i).ProjectName
            newMenuItem.Tag = (m_AppSettings.m_Settings.RecentProjects(i).ProjectFilePath)
            AddHandler newMenuItem.Click, AddressOf Me.RecentProject_Click
            recentprojectsmenuitem.DropDown.Items.Add(newMenuItem)
        Next
    End Sub
    Private Sub RecentProject_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim newMenuItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim filepath As String = CType(newMenuItem.Tag, String)
        ' A recent entry whose file no longer exists is ignored without any message.
        If (File.Exists(filepath)) Then
            OpenProject(filepath)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from FileEntry in list order, one row per entry, with the entry's full
    ''' path, description and check state.
    ''' </summary>
    Private Sub RefreshImages()
        Me.dgImages.Rows.Clear()
        Dim sGroup As String
        If Not (m_CurrentProject Is Nothing) Then
            If (m_CurrentProject.m_Project.FileEntry.Count > 0) Then
                Dim i As Integer
                For i = 1 To m_CurrentProject.m_Project.FileEntry.Count
                    AddItem(m_CurrentProject.FileFullPath(i - 1), m_CurrentProject.m_Project.FileEntry(i - 1).Description, CStr(IIf(Not String.IsNullOrEmpty(sGroup), sGroup & " (" & i.ToString() & ")", "")), m_CurrentProject.m_Project.FileEntry(i - 1).IsChecked)
                Next
                ' Discards any edit the grid began while rows were being added, then loads the
                ' thumbnails.
                dgImages.CancelEdit()
                RefreshThumbnails()
            End If
        Else
            Me.dgImages.Rows.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Copies control values into the project object. ImageSize is 0 when no size box is checked;
    ''' otherwise it is 1 to 5 for the first checked box from chkSize0 to chkSize4. For example,
    ''' chkSize2 alone gives 3.
    ''' </summary>
    Private Sub UpdateCurrentFromGUI()
        m_CurrentProject.m_Project.OutputFolder = txtOutputFolder.Text
        m_CurrentProject.m_Project.ImageSize = 0
        If (chkSize0.Checked) Then
            m_CurrentProject.m_Project.ImageSize = 1
        ElseIf (chkSize1.Checked) Then
            m_CurrentProject.m_Project.ImageSize = 2
        ElseIf (chkSize2.Checked) Then
            m_CurrentProject.m_Project.ImageSize = 3
        ElseIf (chkSize3.Checked) Then
            m_CurrentProject.m_Project.ImageSize = 4
        ElseIf (chkSize4.Checked) Then
            m_CurrentProject.m_Project.ImageSize = 5
        End If
        m_CurrentProject.m_Project.CreateZip = chkCreateZip.Checked
        m_CurrentProject.m_Project.CreatePDF = chkPDF.Checked
        m_CurrentProject.m_Project.AddFileNamestoPDF = chkAddFileNames.Checked
        m_CurrentProject.m_Project.AutoRename = chkRename.Checked
        m_CurrentProject.m_Project.AddImageSizetoFileName = chkAddImageSize.Checked
        ' The selected index is stored as text, and LoadCurrentinGUI converts it back with CInt.
        m_CurrentProject.m_Project.PicturesPerPagePDF = CStr(cmbNumPics.SelectedIndex)

        ' Needs a selected company item, because SelectedItem is dereferenced here.
        m_CurrentProject.m_Project.CompanyName = cmbCompanyList.SelectedItem.ToString()
        m_CurrentProject.m_Project.RenameText = txtReName.Text
        m_CurrentProject.m_Project.ClaimNumber = txtClaimNumber.Text
        m_CurrentProject.m_Project.PolicyNumber = txtPolicyNumber.Text
        m_CurrentProject.m_Project.InsuranceCarrier = txtInsuranceCarrier.Text
        m_CurrentProject.m_Project.FirstName = txtFirstName.Text
        m_CurrentProject.m_Project.LastName = txtLastName.Text
        m_CurrentProject.m_Project.Address = txtAddress.Text
        m_CurrentProject.m_Project.City = txtCity.Text
        m_CurrentProject.m_Project.State = CType(cmbState.SelectedItem, String)
        m_CurrentProject.m_Project.Zip = txtZip.Text
    End Sub

    Private Sub RefreshNumberofFiles()
        If Not (m_CurrentProject Is Nothing) Then
            numTotalFiles.Value = m_CurrentProject.m_Project.FileEntry.Count
        Else
            numTotalFiles.Value = 0
        End If
    End Sub

    Private Sub LoadCurrentinGUI()
        If Not (m_CurrentProject Is Nothing) Then
            'verify files exist in project folder
            If (m_CurrentProject.m_Project.FileEntry.Count > 0) Then
                ' Drops entries whose file is missing, walking backwards so RemoveAt never skips
                ' the entry after a removed one. This pruning is neither saved nor flagged as a
                ' change.
                Dim i As Integer = m_CurrentProject.m_Project.FileEntry.Count
                While i > 0
                    If (Not File.Exists(m_CurrentProject.FileFullPath(i - 1))) Then
                        m_CurrentProject.m_Project.FileEntry.RemoveAt(i - 1)
                    End If
                    i -= 1
                End While
            End If

            lblProjectName.Text = m_CurrentProject.m_Project.ProjectName
            txtFolder.Text = m_CurrentProject.m_Project.ProjectFolder
            txtOutputFolder.Text = m_CurrentProject.m_Project.OutputFolder

            Dim newsize As Integer = m_CurrentProject.m_Project.ImageSize
            ' Inverse of the ImageSize encoding in UpdateCurrentFromGUI. For 0 or any value
            ' outside 1 to 5, no size checkbox is touched.
            Select Case newsize
                Case 0
                    newsize = 0
                Case 1
                    chkSize0.Checked = True
                Case 2
                    chkSize1.Checked = True
                Case 3
                    chkSize2.Checked = True
                Case 4
                    chkSize3.Checked = True
                Case 5
                    chkSize4.Checked = True
            End Select
            chkCreateZip.Checked = m_CurrentProject.m_Project.CreateZip

            chkPDF.Checked = m_CurrentProject.m_Project.CreatePDF
            chkAddFileNames.Checked = m_CurrentProject.m_Project.AddFileNamestoPDF
            chkRename.Checked = m_CurrentProject.m_Project.AutoRename
            chkAddImageSize.Checked = m_CurrentProject.m_Project.AddImageSizetoFileName
            cmbNumPics.SelectedIndex = CInt(m_CurrentProject.m_Project.PicturesPerPagePDF)

            ' The +1 offset maps company index n to combo item n+1, so item 0 comes before the
            ' settings' companies; the no-project branch resets to that item.
            cmbCompanyList.SelectedIndex = m_AppSettings.GetCompanyIndex(m_CurrentProject.m_Project.CompanyName) + 1
            txtReName.Text = m_CurrentProject.m_Project.RenameText
            txtClaimNumber.Text = m_CurrentProject.m_Project.ClaimNumber
            txtPolicyNumber.Text = m_CurrentProject.m_Project.PolicyNumber
            txtInsuranceCarrier.Text = m_CurrentProject.m_Project.InsuranceCarrier
            txtFirstName.Text = m_CurrentProject.m_Project.FirstName
            txtLastName.Text = m_CurrentProject.m_Project.LastName
            txtAddress.Text = m_CurrentProject.m_Project.Address
            txtCity.Text = m_CurrentProject.m_Project.City
            cmbState.SelectedItem = m_CurrentProject.m_Project.State
            txtZip.Text = m_CurrentProject.m_Project.Zip
        Else
            lblProjectName.Text = ""
            txtFolder.Text = ""
            txtOutputFolder.Text = ""
            chkSize0.Checked = Not (chkSize1.Checked = chkSize2.Checked = chkSize3.Checked = chkSize4.Checked)
            chkCreateZip.Checked = False
            chkPDF.Checked = False
            chkAddFileNames.Checked = False
            chkRename.Checked = False
            chkAddImageSize.Checked = False
            cmbNumPics.SelectedIndex = 0
            cmbCompanyList.SelectedIndex = 0
            txtReName.Text = ""
            txtClaimNumber.Text = ""
            txtPolicyNumber.Text = ""
            txtInsuranceCarrier.Text = ""
            txtFirstName.Text = ""
            txtLastName.Text = ""
            txtAddress.Text = ""
            txtCity.Text = ""
            txtZip.Text = ""
        End If
        ' Calling the rename handler directly resyncs the controls that depend on chkRename after
        ' its value was set above.
        chkRename_CheckedChanged(Nothing, Nothing)
        RefreshNumberofFiles()
        ' Rebuilds the grid from the pruned file list, so rows again match FileEntry indexes.
        RefreshImages()
    End Sub

    ''' <summary>
    ''' Needs an open project. Ending the grid edit first commits any cell still being edited before
    ''' the controls are read and the XML is written.
    ''' </summary>
    Private Function SaveProject() As Boolean
        Dim bRes As Boolean

        dgImages.EndEdit()
        UpdateCurrentFromGUI()
        AppProject.SaveToXML(m_CurrentProject.m_Project, m_CurrentProject.ProjectFilePath)
        m_CurrentProject.m_HasChanges = False

        Return bRes
    End Function

    ''' <summary>
    ''' Offers to save only when m_HasChanges is set; answering No discards the edits. It then
    ''' clears the form through the no-project branch of LoadCurrentinGUI and disables the controls
    ''' and the menu. Callers treat False as a cancelled close, and every path shown returns True.
    ''' </summary>
    Private Function CloseProject(ByVal bShowMessage As Boolean) As Boolean
        If (Not m_CurrentProject Is Nothing) AndAlso (m_CurrentProject.m_HasChanges) Then
            If (MessageBox.Show("Do you want to save the changes made to current project?", "PicPal", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes) Then
                SaveProject()
            End If
        End If
        m_CurrentProject = Nothing
        LoadCurrentinGUI()
        EnableDisableProjectControls(False)
        EnableDisableProjectMenu(False)
        Return True
    End Function

    Private Sub btnBrowse_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim dialog As New CommonOpenFileDialog()
        dialog.Title = "Select the output folder."
        dialog.IsFolderPicker = True
        If (dialog.ShowDialog(Me.Handle) = CommonFileDialogResult.Ok) Then
            ' txtOutputFolder is not in the TextChanged handler list, so the change is flagged
            ' here explicitly.
            txtOutputFolder.Text = dialog.FileName
            MarkChanged()
        End If
    End Sub

    Private Sub btnAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFiles.Click
        Dim dialog As New OpenFileDialog()
        ' The filter repeats the patterns in upper case, listing both spellings of each extension.
        dialog.Filter = "Image Files (*.jpg;*.jpeg;*.gif;*.png)|*.jpg;*.jpeg;*.gif;*.png;*.JPG;*.JPEG;*.GIF;*.PNG"
        dialog.Title = "Select Image Files"
        dialog.Multiselect = True
        If (dialog.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Dim imgList As New List(Of String)
            For Each strFile As String In dialog.FileNames
                imgList.Add(strFile)
            Next

            ' The False argument selects file-list mode. After the import dialog closes, the
            ' project is saved and the counter and grid are refreshed from the project's file
            ' list.
            Dim importForm As New ImportFilesForm(Me, False)
            importForm.s_SourcePaths = imgList
            importForm.s_TargetPath = m_CurrentProject.ProjectFileFolderPath
            importForm.ShowDialog()
            SaveProject()
            RefreshNumberofFiles()
            RefreshImages()
        End If
    End Sub

    Private Sub btnAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFolder.Click
        Dim dialog As New CommonOpenFileDialog()
        dialog.Title = "Select the output folder."
        dialog.IsFolderPicker = True
        If (dialog.ShowDialog(Me.Handle) = CommonFileDialogResult.Ok) Then
            ' The True argument selects folder mode. The single chosen folder is added to a list
            ' the form already provides, and the same save-and-refresh sequence follows.
            Dim importForm As New ImportFilesForm(Me, True)
            importForm.s_SourcePaths.Add(dialog.FileName)
            importForm.s_TargetPath = m_CurrentProject.ProjectFileFolderPath
            importForm.ShowDialog()
            SaveProject()
            RefreshNumberofFiles()
            RefreshImages()
        End If
    End Sub

    Private Sub savemenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles savemenuitem.Click, saveToolStripButton.Click
        SaveProject()
    End Sub

    Private Sub closemenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closemenuitem.Click, closeToolStripButton.Click
        CloseProject(True)
    End Sub

    Private Sub chkCreateZip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreateZip.CheckedChanged
        MarkChanged()
    End Sub

    Private Sub chkPDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPDF.CheckedChanged
        MarkChanged()
    End Sub

    Private Sub chkAddFileNames_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddFileNames.CheckedChanged
        MarkChanged()
    End Sub

    Private Sub cmbNumPics_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumPics.SelectedIndexChanged
        MarkChanged()
    End Sub

    Private Sub cmbCompanyList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCompanyList.SelectedIndexChanged
        MarkChanged()
    End Sub

    ''' <summary>
    ''' One handler for all the claim and owner text boxes; any text change marks the project as
    ''' modified.
    ''' </summary>
    Private Sub DetailsChanged_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCity.TextChanged, txtAddress.TextChanged, txtFirstName.TextChanged, txtLastName.TextChanged, txtClaimNumber.TextChanged, txtPolicyNumber.TextChanged, txtInsuranceCarrier.TextChanged, txtZip.TextChanged
        MarkChanged()
    End Sub

    Private Sub cmbState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbState.SelectedIndexChanged
        MarkChanged()
    End Sub

    ''' <summary>
    ''' Does nothing without a project, so handlers fired while LoadCurrentinGUI clears the controls
    ''' after a close are harmless.
    ''' </summary>
    Private Sub MarkChanged()
        If Not (m_CurrentProject Is Nothing) Then
            m_CurrentProject.m_HasChanges = True
        End If
    End Sub

    Private Sub openfoldermenuitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openfoldermenuitem.Click
        ' Passing a directory path to Process.Start opens it in the shell's file browser; a
        ' missing folder is ignored.
        If Not (m_CurrentProject Is Nothing) AndAlso (Directory.Exists(m_CurrentProject.m_Project.ProjectFolder) = True) Then
            System.Diagnostics.Process.Start(m_CurrentProject.m_Project.ProjectFolder)
        End If
    End Sub

    Private Sub btnOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFolder.Click
        ' Uses the text box value, which may differ from the saved OutputFolder until the project
        ' is saved.
        If Not (m_CurrentProject Is Nothing) AndAlso (Directory.Exists(txtOutputFolder.Text) = True) Then
            System.Diagnostics.Process.Start(txtOutputFolder.Text)
        End If
    End Sub

    Private Sub btnManagePhotos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManagePhotos.Click
        Dim importForm As New ImportForm(Me)
        importForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' All these help buttons and the user guide item open the same video page in the default
    ''' browser.
    ''' </summary>
    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button3.Click, Button4.Click, Button5.Click, Button7.Click, Button8.Click, userguideMenuItem.Click
        System.Diagnostics.Process.Start("https://youtu.be/4_ct75Fi2zk")
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        System.Diagnostics.Process.Start("https://youtu.be/97-AF5okStw")
    End Sub

    Private Sub registertoolstripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles registertoolstripMenuItem.Click
        CheckLicense.LicenseCheck()
    End Sub

    Private Sub aboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aboutToolStripMenuItem.Click
        Dim aboutForm As New PicPalAboutBox
        aboutForm.ShowDialog()
    End Sub

    Private Sub btnImportMacros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportMacros.Click
        ' The overwrite warning comes before the file is chosen. After Yes, cancelling the file
        ' dialog still leaves the notes untouched.
        Dim result As DialogResult = MessageBox.Show("All existing notes will be overwritten, do you want to continue?", "PicPal", MessageBoxButtons.YesNo)
        If (result <> Windows.Forms.DialogResult.Yes) Then
            Return
        End If
        Dim dialog As New OpenFileDialog()
        dialog.Filter = "Comma Separated Files (*.csv)|*.csv"
        dialog.RestoreDirectory = True
        If (dialog.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' The tree is reread from the settings and sorted after every import attempt,
            ' including one that failed.
            ImportFile(dialog.FileName)
            ReadMacroTree()
            SortMacroTree()
        End If
    End Sub

    ''' <summary>
    ''' Maps each upper-cased, trimmed header name to its column index, skipping blank names. A
    ''' header such as "Master Macro Level 1,...,Note,Description" gives MASTER MACRO LEVEL 1 to 0
    ''' and so on up to DESCRIPTION at 5. An empty result signals a header that is missing or
    ''' invalid.
    ''' </summary>
    Private Function ParseHeader(ByVal header As String) As Dictionary(Of String, Integer)
        Dim filedata As New Dictionary(Of String, Integer)

        If (String.IsNullOrEmpty(header)) Then Return filedata

        Dim newheader As String = header.ToUpperInvariant()
        Dim headers() As String = newheader.Split(New Char() {","c})
        Dim txt As String = ""
        Dim ncol As Integer
        If (headers.Length > 0) Then
            For ncol = 0 To headers.Length - 1
                txt = headers(ncol).Trim()
                If Not (String.IsNullOrEmpty(txt)) Then
                    ' A repeated header name makes Dictionary.Add throw, and ImportFile reports
                    ' that through its catch block.
                    filedata.Add(txt, ncol)
                End If
            Next
        End If
        ' All six columns must be present. Extra columns are allowed, and the columns may come in
        ' any order because rows are read by index.
        If Not (filedata.ContainsKey("MASTER MACRO LEVEL 1") And
            filedata.ContainsKey("MASTER MACRO LEVEL 2") And
            filedata.ContainsKey("MASTER MACRO LEVEL 3") And
            filedata.ContainsKey("MASTER MACRO LEVEL 4") And
            filedata.ContainsKey("NOTE") And
            filedata.ContainsKey("DESCRIPTION")) Then

            filedata.Clear()
        End If
        Return filedata
    End Function

    ''' <summary>
    ''' Replaces the settings' macro notes with the rows of the CSV file, reporting success or
    ''' failure in a message box.
    ''' </summary>
    Private Sub ImportFile(ByVal fileName As String)
        Dim file As System.IO.TextReader = Nothing
        Dim datacols As Dictionary(Of String, Integer) = Nothing
        Dim fileItem As New MacroNoteFileItem()
        Try
            file = New System.IO.StreamReader(fileName)
            Dim line As String = file.ReadLine()

            datacols = ParseHeader(line)
            If (datacols.Count > 0) Then
                ' Existing notes are cleared only after the header is validated, so a bad header
                ' leaves them intact.
                m_AppSettings.m_Settings.MacroNotes.Clear()
                ' Read data
                line = file.ReadLine()
                ' Reading stops at the end of the file or at the first empty line; rows after a
                ' blank line are not imported.
                While Not (String.IsNullOrEmpty(line))
                    ' The same item object is reset with Init before each row. Rows that ReadLine
                    ' rejects are skipped without stopping the import.
                    fileItem.Init()
                    If (fileItem.ReadLine(line, datacols)) Then
                        m_AppSettings.AddMacroNote(fileItem)
                    End If
                    line = file.ReadLine()
                End While
            Else
                ' Thrown so the catch block shows this message as the reason for the failure.
                Throw New InvalidDataException("The header needs the columns Master Macro Level 1 to 4, Note and Description.")
            End If
            file.Close()
            MessageBox.Show("Imported file successfully!", "PicPal")
        Catch ex As Exception
            MessageBox.Show("Failed to import file. Error:" & ex.Message, "PicPal")
        Finally
            ' Also closes the reader on the error path, where the Close in the Try block was never
            ' reached.
            If Not (file Is Nothing) Then
                file.Close()
            End If
        End Try
    End Sub

    Private Sub ImportFileOld(ByVal fileName As String)
        Dim file As System.IO.TextReader = Nothing
        Dim datacols As Dictionary(Of String, Integer) = Nothing
        Dim index As Integer
        Try
            file = New System.IO.StreamReader(fileName)
            Dim line As String = file.ReadLine()

            datacols = ParseHeader(line)
            If (datacols.Count > 0) Then
                Dim data As String()
                Dim levelName As String
                Dim note As MacroNote
                Dim macroNote As MasterMacroNote

                ' Read data
                line = file.ReadLine()
                While Not (String.IsNullOrEmpty(line))
                    data = line.Split(New Char() {","c})
                    levelName = data(datacols("MASTER MACRO"))
                    If Not (String.IsNullOrEmpty(levelName)) Then
                        If index >= 0 Then
                            macroNote = m_AppSettings.m_Settings.MacroNotes(index)
                        Else
                            macroNote = New MasterMacroNote()
                            macroNote.Name = FromFileStr(levelName)
                        End If
                        note = New MacroNote()
                        note.NoteName = FromFileStr(data(datacols("NOTE")))
                        note.Description = FromFileStr(data(datacols("DESCRIPTION")))

                        macroNote.Notes.Add(note)
                        If (index < 0) Then
                            m_AppSettings.m_Settings.MacroNotes.Add(macroNote)
                        End If
                    End If
                    line = file.ReadLine()
                End While
            End If
            file.Close()
            MessageBox.Show("Imported file successfully!", "PicPal")
        Catch ex As Exception
            MessageBox.Show("Failed to import file. Error:" & ex.Message, "PicPal")
        Finally
            file.Close()
        End Try
    End Sub

    Private Function ToFileStr(ByVal txt As String) As String
        ' Escapes commas, CR and LF into placeholder sequences so each field stays in one CSV cell
        ' on one line. "Hail, wind" becomes "Hail!@# wind".
        Return txt.Replace(",", "!@#").Replace(vbCr, "***").Replace(vbLf, "^^^")
    End Function

    Private Function FromFileStr(ByVal txt As String) As String
        ' Undoes ToFileStr, restoring the placeholders to line feeds, carriage returns and commas.
        Return txt.Replace("^^^", vbLf).Replace("***", vbCr).Replace("!@#", ",")
    End Function

    ''' <summary>
    ''' Writes one row for each sub-master and note below master. sLevels holds the level fields
    ''' written so far and sEmpty the commas that close a master row at this depth, so every row has
    ''' six fields. For example a note under Roof gives "Roof,,,,Hail,This is a photo...".
    ''' </summary>
    Private Sub WriteMacroNoteToFile(ByVal master As MasterMacroNote, ByVal file As TextWriter, ByVal sLevels As String, ByVal sEmpty As String)
        For Each subMaster As MasterMacroNote In master.MacroNotes
            Dim sSubLevels As String = sLevels & "," & ToFileStr(subMaster.Name)
            ' Each level deeper drops one closing comma, so the row keeps six fields. Under Roof,
            ' the sub-master Shingles is written as "Roof,Shingles,,,," and its subtree continues
            ' with four commas.
            file.WriteLine(sSubLevels & sEmpty.Substring(1))
            WriteMacroNoteToFile(subMaster, file, sSubLevels, sEmpty.Substring(1))
        Next
        For Each note As MacroNote In master.Notes
            ' Notes take the last two fields, so two fewer closing commas are written. A note N
            ' with description D under Roof > Shingles becomes "Roof,Shingles,,,N,D".
            file.WriteLine(sLevels & sEmpty.Substring(2) & "," & ToFileStr(note.NoteName) & "," & ToFileStr(note.Description))
        Next
    End Sub

    Private Sub btnExportMacros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportMacros.Click
        Dim dialog As New SaveFileDialog()
        dialog.Filter = "Comma Separated Files (*.csv)|*.csv"
        dialog.RestoreDirectory = True
        If (dialog.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Dim strFilePath As String = dialog.FileName
            ' WriteMacroTree runs before the file is opened; the export then reads
            ' m_AppSettings.m_Settings.MacroNotes.
            WriteMacroTree()
            Try
                Using file As TextWriter = New StreamWriter(strFilePath)
                    ' Add header
                    ' These names match what ParseHeader requires, so an exported file can be
                    ' imported again.
                    file.WriteLine("Master Macro Level 1,Master Macro Level 2,Master Macro Level 3,Master Macro Level 4,Note,Description")
                    ' Each top-level master gets its own row, its name followed by five empty
                    ' fields, and then its subtree rows in depth-first order.
                    For Each MacroNote As MasterMacroNote In m_AppSettings.m_Settings.MacroNotes
                        file.WriteLine(ToFileStr(MacroNote.Name) & ",,,,,")
                        WriteMacroNoteToFile(MacroNote, file, MacroNote.Name, ",,,,,")
                    Next
                    file.Close()
                End Using
                MessageBox.Show("Exported file successfully!", "PicPal")
            Catch ex As Exception
                MessageBox.Show("Failed to save file. Error:" & ex.Message, "PicPal")
            End Try
        End If
    End Sub

End Class

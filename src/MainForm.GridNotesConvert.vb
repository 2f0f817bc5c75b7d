' Runs the main form's image grid, macro-notes tree, conversion setup and settings persistence. On
' load, the stored settings fill the notes tree, company list and panel layout, and on closing
' they are written back. Each grid row mirrors the project's file entry at the same index, so
' reordering, description edits and note insertion change both in step. Convert gathers the
' checked rows and the form's fields into one option set and a list of unique target names for the
' conversion form. Tree nodes with image index 0 are master macros and those with index 1 are
' notes, and every tree handler branches on that index.
Imports System.IO
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The preview size set here is replaced when LoadSettings runs below; only the
        ' number-of-pictures choice keeps this default.
        cmbNumPics.SelectedIndex = 0
        cmbPreviewSize.SelectedIndex = 1
        ' The settings must be read before the tree, company list and layout calls below, because
        ' each of them takes its values from m_AppSettings.
        m_AppSettings.LoadFromFile(GetSettingsFileName)
        ReadMacroTree()
        ' ReadMacroTree adds each master's sub-masters before its notes, so this sort sets the
        ' order the user sees.
        SortMacroTree()

        RefreshCombo()
        LoadSettings()
        LoadRecentProjects()
        If (m_AppSettings.m_Settings.IsMaximized = True) Then
            Me.WindowState = FormWindowState.Maximized
        End If
        hideToolStripButton.Checked = m_AppSettings.m_Settings.IsProjectPanelHidden
        ' Calling the click handler directly applies the stored checked state to the panel without
        ' a real click.
        hideToolStripButton_Click(sender, e)
        ' A stored distance of zero or less is ignored, so the designer's splitter position stays
        ' in place.
        If (m_AppSettings.m_Settings.SplitterDistanceMacroNotes > 0) Then
            SplitContainer4.SplitterDistance = m_AppSettings.m_Settings.SplitterDistanceMacroNotes
        End If
        RefreshThumbnails()
        EnableDisableProjectControls(False)
        If Me.IsTrial = True Then
            registertoolstripMenuItem.Visible = True
        End If
    End Sub
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        new_MenuItem_Click(sender, e)
    End Sub
    ''' <summary>
    ''' The button checks itself on click, so its checked state says whether the project panel is hidden.
    ''' </summary>
    Private Sub hideToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hideToolStripButton.Click
        SplitContainer1.Panel1Collapsed = hideToolStripButton.Checked
    End Sub
    ''' <summary>
    ''' With auto-hide on, pointing at this button opens the notes panel and pointing at the grid
    ''' (next handler) collapses it again.
    ''' </summary>
    Private Sub Button2_MouseEnter(sender As Object, e As EventArgs) Handles Button2.MouseEnter
        If (Me.chkAutoHide.Checked = True) Then
            SplitContainer4.Panel2Collapsed = False
        End If
    End Sub
    Private Sub dgImages_MouseEnter(sender As Object, e As EventArgs) Handles dgImages.MouseEnter
        If (Me.chkAutoHide.Checked = True) Then
            SplitContainer4.Panel2Collapsed = True
        End If
    End Sub
    ''' <summary>
    ''' Builds the base name for renamed output files. Invalid path and file-name characters become
    ''' spaces, so "Smith/Roof" gives "Smith Roof". With image size on and 640x480 checked,
    ''' "_640x480" is appended. An empty rename box still gets the suffix, giving just "_640x480".
    ''' </summary>
    Private Function GetCustomFileName() As String
        Dim sFile As String = txtReName.Text
        If sFile.Length > 0 Then
            Dim strInValidChars As String = New String(System.IO.Path.GetInvalidPathChars) & New String(System.IO.Path.GetInvalidFileNameChars)
            Dim strField As Char
            For Each strField In strInValidChars
                sFile = sFile.Replace(strField.ToString, " ")
            Next
        End If
        If Me.chkAddImageSize.Checked = True Then
            ' Only the first checked size counts, and the size CheckedChanged handlers keep at
            ' most one checked.
            If (chkSize0.Checked) Then
                sFile = sFile & "_320x240"
            ElseIf (chkSize1.Checked) Then
                sFile = sFile & "_640x480"
            ElseIf (chkSize2.Checked) Then
                sFile = sFile & "_800x600"
            ElseIf (chkSize3.Checked) Then
                sFile = sFile & "_1024x768"
            ElseIf (chkSize4.Checked) Then
                sFile = sFile & "_1920x1080"
            End If

        End If
        Return sFile
    End Function

    ''' <summary>
    ''' Column 0 is the include check box, column 1 the thumbnail filled later by Thumbnail_Update,
    ''' column 2 the display name and column 3 the description. The row's Tag keeps the full path.
    ''' </summary>
    Private Sub AddItem(ByVal sPath As String, ByVal sDesc As String, ByVal sName As String, ByVal checked As Boolean)
        Dim irow As Integer = dgImages.Rows.Add
        Dim sFileName = Path.GetFileNameWithoutExtension(sPath)
        Dim sFullFileName = Path.GetFileName(sPath)
        dgImages.Rows(irow).Height = 82
        ' An empty sName falls back to the file name without extension. For "C:\p\img1.jpg" the
        ' cell shows "img1", while its Tag keeps "img1.jpg" for Convert to use as the source name.
        If sName.Length > 0 Then
            dgImages.Rows(irow).Cells(2).Value = sName
        Else
            dgImages.Rows(irow).Cells(2).Value = sFileName
        End If
        dgImages.Rows(irow).Cells(2).Tag = sFullFileName
        dgImages.Rows(irow).Cells(0).Value = checked
        dgImages.Rows(irow).Cells(3).Value = sDesc
        dgImages.Rows(irow).Tag = sPath
    End Sub

    ''' <summary>
    ''' Files are listed grouped by extension in either case, all .jpg first and then .jpeg, .gif and
    ''' .png, not sorted by name. An empty directory gives a zero-length array.
    ''' </summary>
    Public Shared Function MultipleFileFilter(ByVal dir As String) As String()

        Dim strFiles As String = ConstantValues.ValidExtensions
        Dim strFilter() As String
        Dim aryFi As ArrayList
        Dim strReturn() As String

        Dim di As New DirectoryInfo(dir) ' input directory path

        'read the extensions to be filtered from string array
        strFilter = strFiles.Split(",")

        'dynamic array can be used to store the entries
        'returned by DirectoryInfo's GetFiles method
        aryFi = New ArrayList()

        'enumerate through each entry in string array & store
        'the related files in ArrayList object
        Dim aryAll() As FileInfo = di.GetFiles()
        For Each sFilter As String In strFilter
            ' The filter entries are compared against "*" plus the lower-cased extension, so
            ' "Photo.JPG" gives "*.jpg" and matches an entry written that way.
            aryFi.AddRange(Array.FindAll(aryAll, Function(fi) "*" & fi.Extension.ToLowerInvariant() = sFilter))
        Next

        'create a string array to retun the value
        strReturn = New String(aryFi.Count - 1) {}

        'for each entry in ArrayList get the FullName property in
        'string array
        For i As Integer = 0 To aryFi.Count - 1
            strReturn(i) = CType(aryFi.Item(i), FileInfo).FullName
        Next

        Return strReturn
    End Function

    Public Sub ScanThumbnails_End()
        EnableDisableProjectMenu(True)
    End Sub


    Public Sub Thumbnail_Update(ByVal nIndex As Integer, ByVal img As Image)
        ' An index past the current row count is ignored, so an update for a row that no longer
        ' exists is dropped without an exception.
        If dgImages.Rows.Count > nIndex Then
            dgImages.Rows(nIndex).Cells(1).Value = img
        End If
    End Sub

    Private Sub dgImages_CellMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgImages.CellMouseMove
        ' The preview follows the pointer only over thumbnail cells. Moving onto any other column
        ' or a header hides it.
        If e.ColumnIndex = 1 And e.RowIndex >= 0 Then
            Dim sFile As String = dgImages.Rows(e.RowIndex).Tag
            ' Preview size index 0 turns the preview off; higher indexes are passed on as the
            ' size.
            If cmbPreviewSize.SelectedIndex > 0 Then
                ' The zoom box is redrawn only when it is hidden or the pointer has moved to
                ' another file, so moving within one thumbnail does not reload the image.
                If (Not (c_zoomBox.Visible) Or Not (sCurPath = sFile)) Then
                    sCurPath = sFile
                    Dim rc As System.Drawing.Rectangle
                    rc = dgImages.ClientRectangle
                    rc = dgImages.RectangleToScreen(rc)
                    ' Screen x of the grid plus the row-header, check-box and thumbnail widths, so
                    ' the preview opens just right of the thumbnail column.
                    Dim n As Integer = rc.X + dgImages.Columns(0).Width + dgImages.Columns(1).Width + dgImages.RowHeadersWidth()
                    c_zoomBox.DisplayImage(sFile, Me, n, cmbPreviewSize.SelectedIndex)
                End If
            End If
        ElseIf ((Not (e.ColumnIndex = 1) Or e.RowIndex < 0) And c_zoomBox.Visible = True) Then
            c_zoomBox.Hide()
        End If
        If ((e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left) Then
            ' An empty box means the mouse-down was not on a row, and then no drag starts.
            If (dragBoxFromMouseDown <> Rectangle.Empty) Then
                If Not dragBoxFromMouseDown.Contains(e.X, e.Y) Then

                    ' Proceed with the drag-and-drop, passing in the list item.                   
                    dgImages.DoDragDrop(dgImages.Rows(rowIndexFromMouseDown), DragDropEffects.Move)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the row under the pointer and a box of the system's drag size around it; CellMouseMove
    ''' starts dragging that row once the pointer leaves the box.
    ''' </summary>
    Private Sub dgImages_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgImages.MouseDown
        rowIndexFromMouseDown = dgImages.HitTest(e.X, e.Y).RowIndex
        If rowIndexFromMouseDown >= 0 Then
            Dim dragSize As Size = SystemInformation.DragSize
            dragBoxFromMouseDown = New Rectangle(New Point(e.X - (dragSize.Width \ 2), e.Y - (dragSize.Height \ 2)), dragSize)
        Else
            dragBoxFromMouseDown = Rectangle.Empty
        End If
    End Sub

    Private Sub dgImages_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgImages.DragOver

        ' Only a grid row is accepted, as a move, because rows are only reordered within this
        ' grid. Files dragged in from elsewhere are refused.
        If e.Data.GetDataPresent(GetType(DataGridViewRow)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub dgImages_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgImages.DragDrop
        ' The mouse locations are relative to the screen, so they must be 
        ' converted to client coordinates.
        Dim clientPoint As Point = dgImages.PointToClient(New Point(e.X, e.Y))

        ' Get the row index of the item the mouse is below.
        rowIndexOfItemUnderMouseToDrop = dgImages.HitTest(clientPoint.X, clientPoint.Y).RowIndex
        ' If the drag operation was a move then remove and insert the row.
        If e.Effect = DragDropEffects.Move And rowIndexOfItemUnderMouseToDrop >= 0 Then
            Dim rowToMove As DataGridViewRow = TryCast(e.Data.GetData( _
            GetType(DataGridViewRow)), DataGridViewRow)
            Dim f As FileEntry
            f = m_CurrentProject.m_Project.FileEntry(rowIndexFromMouseDown)
            m_CurrentProject.m_Project.FileEntry.RemoveAt(rowIndexFromMouseDown)
            m_CurrentProject.m_Project.FileEntry.Insert(rowIndexOfItemUnderMouseToDrop, f)
            dgImages.Rows.RemoveAt(rowIndexFromMouseDown)
            dgImages.Rows.Insert(rowIndexOfItemUnderMouseToDrop, rowToMove)
        End If
    End Sub

#Region "MACRO NOTES"
    ''' <summary>
    ''' A new sorter is set each time before Sort, and every add, rename or update below calls this
    ''' so the tree stays ordered.
    ''' </summary>
    Private Sub SortMacroTree()
        TreeView_Notes.TreeViewNodeSorter = New TreeSorter
        TreeView_Notes.Sort()
    End Sub
    Private Sub btnAddMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMaster.Click
        Dim SelNode As TreeNode = TreeView_Notes.SelectedNode
        ' With nothing selected the master is added at the root. Names are compared ignoring case,
        ' and only against the other top-level nodes.
        If IsNothing(SelNode) Then
            For Each n As TreeNode In TreeView_Notes.Nodes
                If n.Text.ToUpperInvariant = txtMasterMacro.Text.ToUpperInvariant Then
                    MessageBox.Show("A Master Macro with same name already exists. Please enter a different name", "PicPal")
                    Return
                End If
            Next
            Dim node As TreeNode = TreeView_Notes.Nodes.Add(txtMasterMacro.Text)
            node.ImageIndex = 0
            node.SelectedImageIndex = 0
        Else
            ' When a note is selected, the new master goes beside it, under the note's master.
            If SelNode.ImageIndex <> 0 Then SelNode = SelNode.Parent
            ' The duplicate check runs over every child of the master, notes included, before the
            ' depth limit is checked.
            For Each n As TreeNode In SelNode.Nodes
                If n.Text.ToUpperInvariant = txtMasterMacro.Text.ToUpperInvariant Then
                    MessageBox.Show("A Master Macro with same name already exists. Please enter a different name", "PicPal")
                    Return
                End If
            Next
            ' Level counts from 0 at the root, so a master at level 3 cannot take another one
            ' beneath it.
            If SelNode.Level >= 3 Then
                MessageBox.Show("Master Macro can be added only upto 4 levels!", "PicPal")
                Return
            End If
            Dim node As TreeNode = SelNode.Nodes.Add(txtMasterMacro.Text)
            node.ImageIndex = 0
            node.SelectedImageIndex = 0
        End If
        SortMacroTree()


    End Sub

    Private Sub txtMasterMacro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMasterMacro.TextChanged
        EnableButtons()
    End Sub

    Private Sub btnAddNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNote.Click
        If txtNoteDesc.Text.Length > 500 Then
            MessageBox.Show("Note Description can have a maximum length of 500 characters. Please reduce the text length", "PicPal")
            txtNoteDesc.Focus()
            Return
        End If

        ' The button is only enabled while a node is selected (see EnableButtons), so SelNode is
        ' set here.
        Dim SelNode As TreeNode = TreeView_Notes.SelectedNode
        If SelNode.ImageIndex <> 0 Then
            SelNode = SelNode.Parent
        End If

        ' Note names are compared ignoring case against every child of the master, masters
        ' included.
        For Each n As TreeNode In SelNode.Nodes
            If n.Text.ToUpperInvariant = txtNoteName.Text.ToUpperInvariant Then
                MessageBox.Show("A Note with same name already exists. Please enter a different name", "PicPal")
                Return
            End If
        Next
        Dim node As TreeNode = SelNode.Nodes.Add(txtNoteName.Text)
        node.ImageIndex = 1
        node.SelectedImageIndex = 1
        node.Tag = txtNoteDesc.Text
        SelNode.Expand()
        SortMacroTree()
    End Sub

    Private Sub txtNoteName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoteName.TextChanged
        EnableButtons()
    End Sub

    Private Sub txtNoteDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoteDesc.TextChanged
        If txtNoteDesc.Text.Length > 500 Then
            txtNoteDesc.ForeColor = Color.Red
        Else
            txtNoteDesc.ForeColor = Color.Black
        End If
        EnableButtons()
    End Sub

    ''' <summary>
    ''' Add Note needs a selected node plus a name and a description, and Add Master needs only a
    ''' name. Update Master is allowed only with a master selected, and Update Note and Use only
    ''' with a note selected, each following the matching Add button.
    ''' </summary>
    Private Sub EnableButtons()
        Dim SelNode As TreeNode = TreeView_Notes.SelectedNode
        If (Not (IsNothing(SelNode))) And (txtNoteName.Text.Length > 0) And (txtNoteDesc.Text.Length > 0) Then
            btnAddNote.Enabled = True
        Else
            btnAddNote.Enabled = False
        End If
        If txtMasterMacro.Text.Length > 0 Then
            btnAddMaster.Enabled = True
        Else
            btnAddMaster.Enabled = False
        End If
        If (Not IsNothing(SelNode)) Then
            btnDelete.Enabled = True
            If (SelNode.ImageIndex = 0) Then
                btnUpdateMaster.Enabled = btnAddMaster.Enabled
                btnUpdateNote.Enabled = False
                btnUse.Enabled = False
            Else
                btnUpdateMaster.Enabled = False
                btnUpdateNote.Enabled = btnAddNote.Enabled
                btnUse.Enabled = True
            End If
        Else
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub TreeView_Notes_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Notes.AfterSelect
        Dim SelNode As TreeNode = e.Node
        If Not IsNothing(SelNode) Then
            ' Setting the text boxes fires their TextChanged handlers, which call EnableButtons as
            ' well, and the final call below covers a selection with no text change.
            If (SelNode.ImageIndex = 0) Then
                TabControl2.SelectedIndex = 0
                Me.txtMasterMacro.Text = SelNode.Text
                txtNoteName.Text = ""
                txtNoteDesc.Text = ""
                txtMasterMacro.Focus()
            Else
                TabControl2.SelectedIndex = 1
                txtMasterMacro.Text = ""
                txtNoteName.Text = SelNode.Text
                txtNoteDesc.Text = SelNode.Tag
            End If
        End If
        EnableButtons()
    End Sub

    Private Sub btnUpdateMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateMaster.Click
        Dim SelNode As TreeNode = TreeView_Notes.SelectedNode
        If Not IsNothing(SelNode) Then
            If SelNode.ImageIndex = 0 Then
                SelNode.Text = txtMasterMacro.Text
            End If
        End If
        ' The tree is re-sorted even when nothing was renamed.
        SortMacroTree()
    End Sub

    Private Sub btnUpdateNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateNote.Click
        If txtNoteDesc.Text.Length > 500 Then
            MessageBox.Show("Note Description can have a maximum length of 500 characters. Please reduce the text length", "PicPal")
            txtNoteDesc.Focus()
            Return
        End If
        Dim SelNode As TreeNode = TreeView_Notes.SelectedNode
        If Not IsNothing(SelNode) Then
            If SelNode.ImageIndex = 1 Then
                SelNode.Text = txtNoteName.Text
                SelNode.Tag = txtNoteDesc.Text
            End If
        End If
        SortMacroTree()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim SelNode As TreeNode = TreeView_Notes.SelectedNode
        If Not IsNothing(SelNode) Then
            ' A note is removed through its parent's collection and a master through Remove;
            ' either way the node goes with all its children.
            If SelNode.ImageIndex = 1 Then
                Dim pNode As TreeNode = SelNode.Parent
                pNode.Nodes.Remove(SelNode)
            Else
                SelNode.Remove()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the selected note's text to each selected description cell and to the matching project
    ''' file entry. Column indexes above 2 are used, so thumbnail and name cells in the selection
    ''' are passed over.
    ''' </summary>
    Private Sub btnUse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUse.Click
        Dim SelNode As TreeNode = TreeView_Notes.SelectedNode
        Dim nMaxExceededCount As Integer = 0
        If Not IsNothing(SelNode) Then
            Dim sNote As String = SelNode.Tag
            If SelNode.ImageIndex = 1 Then
                Dim selCells As DataGridViewSelectedCellCollection = dgImages.SelectedCells
                If selCells.Count > 0 Then
                    For Each c As DataGridViewCell In selCells
                        If c.ColumnIndex > 2 Then
                            Dim strDesc As String = c.Value
                            Dim sCellNote As String = sNote
                            If Not String.IsNullOrEmpty(strDesc) Then
                                ' A description that already contains the note text is left as it
                                ' is, so applying the same note twice does not duplicate it.
                                If (strDesc.Contains(sNote)) Then
                                    ' skip
                                    Continue For
                                End If
                                ' Whitespace and trailing dots are trimmed before ". " joins the
                                ' note, so "Roof damaged. " plus "Hail" gives "Roof damaged.
                                ' Hail". An empty description takes the note alone.
                                sCellNote = strDesc.Trim().Trim(".") & ". " & sNote
                                ' Text over 500 characters is cut to the first 500 and counted, so
                                ' one message can cover all the cut cells.
                                If sCellNote.Length > 500 Then
                                    sCellNote = sCellNote.Substring(0, 500)
                                    nMaxExceededCount += 1
                                End If
                            End If
                            c.Value = sCellNote
                            m_CurrentProject.m_Project.FileEntry(c.RowIndex).Description = sCellNote
                            MarkChanged()
                        End If
                    Next

                    If nMaxExceededCount = 1 Then
                        MessageBox.Show("Picture description cannot exceed 500 characters. Exceeding text it trimmed from the end.", "PicPal")
                    ElseIf nMaxExceededCount > 1 Then
                        MessageBox.Show("Picture description cannot exceed 500 characters. Exceeding text it trimmed from some of the selected cells.", "PicPal")
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub LinkLabel_Expand_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Expand.LinkClicked
        TreeView_Notes.ExpandAll()
    End Sub

    Private Sub LinkLabel_Collapse_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Collapse.LinkClicked
        TreeView_Notes.CollapseAll()
    End Sub
#End Region

#Region "CONVERT FILES"
    ''' <summary>
    ''' Uses the same order as the size suffix in GetCustomFileName, and returns NoResize when no
    ''' size box is checked.
    ''' </summary>
    Private Function GetResizeOption() As ResizeOption
        Dim resize As ResizeOption = ResizeOption.NoResize
        If (chkSize0.Checked) Then
            resize = ResizeOption.Size320by240
        ElseIf (chkSize1.Checked) Then
            resize = ResizeOption.Size640by480
        ElseIf (chkSize2.Checked) Then
            resize = ResizeOption.Size800by600
        ElseIf (chkSize3.Checked) Then
            resize = ResizeOption.Size1024by768
        ElseIf (chkSize4.Checked) Then
            resize = ResizeOption.Size1920by1080
        End If
        Return resize
    End Function

    ''' <summary>
    ''' Builds the conversion options from the form's fields, picks an output folder that does not
    ''' exist yet and lists the checked rows with unique target names, then hands them to
    ''' ConvertForm.
    ''' </summary>
    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click

        Dim cf As New ConvertForm
        Dim sRenamedFileName As String
        Dim sFileName As String
        Dim nCnt As Integer
        Dim fd As FileDetail

        Dim opt As New ConvertOptions
        cf.frmMain = Me

        opt.s_RenameText = txtReName.Text
        opt.c_Resize = GetResizeOption()
        opt.b_CreateZip = chkCreateZip.Checked
        opt.b_CreatePDF = chkPDF.Checked
        If opt.b_CreatePDF Then
            opt.c_PDFNoOfFiles = cmbNumPics.SelectedIndex
            opt.b_AddFileNamesToPdf = chkAddFileNames.Checked
        End If
        opt.s_FolderPath = m_CurrentProject.ProjectFileFolderPath
        opt.s_ClaimNumber = txtClaimNumber.Text
        opt.s_PolicyNumber = txtPolicyNumber.Text
        opt.s_InsuranceCarrier = txtInsuranceCarrier.Text
        opt.s_FullName = ""
        ' With both names present the full name is "Last, First", for example "Doe, John";
        ' otherwise whichever name is present is used.
        If txtFirstName.Text.Length > 0 And txtLastName.Text.Length > 0 Then
            opt.s_FullName = txtLastName.Text & ", " & txtFirstName.Text
        ElseIf txtFirstName.Text.Length > 0 Then
            opt.s_FullName = txtFirstName.Text
        ElseIf txtLastName.Text.Length > 0 Then
            opt.s_FullName = txtLastName.Text
        End If
        opt.s_Address = txtAddress.Text
        opt.s_City = txtCity.Text
        opt.s_State = Me.cmbState.SelectedItem
        opt.s_Zip = txtZip.Text

        Dim nRow As DataGridViewRow


        ' The folder name is the full name and address joined by " - ", as in "Doe, John - 12 Main
        ' St". When both are empty the rename text is used, then the project name without its
        ' extension.
        Dim sFolder As String = opt.s_FullName
        If Not String.IsNullOrEmpty(opt.s_Address) And sFolder.Length > 0 Then
            sFolder = sFolder & " - "
        End If
        sFolder = sFolder & opt.s_Address
        If sFolder.Length = 0 Then
            sFolder = opt.s_RenameText
        End If
        If (sFolder.Length = 0) Then
            sFolder = Path.GetFileNameWithoutExtension(m_CurrentProject.m_Project.ProjectName)
        End If
        sFolder = sFolder.TrimEnd
        ' If every fallback is empty, nothing is converted and no message is shown.
        If sFolder.Length > 0 Then
            Dim strInValidChars As String = New String(System.IO.Path.GetInvalidPathChars) & New String(System.IO.Path.GetInvalidFileNameChars)
            Dim strField As Char
            For Each strField In strInValidChars
                sFolder = sFolder.Replace(strField.ToString, " ")
            Next
            Dim ncnt2 As Integer = 0
            opt.s_TargetFolder = Path.Combine(txtOutputFolder.Text, sFolder)
            ' An existing folder gets a counter, so "Doe" becomes "Doe(1)", then "Doe(2)", until a
            ' free name is found.
            While Directory.Exists(opt.s_TargetFolder)
                ncnt2 = ncnt2 + 1
                opt.s_TargetFolder = Path.Combine(txtOutputFolder.Text, sFolder & "(" & ncnt2.ToString & ")")
            End While

            ' Index 0 is the "None" entry RefreshCombo puts first, so it means no company.
            If cmbCompanyList.SelectedIndex = 0 Then
                opt.cmp_Company = Nothing
            Else
                opt.cmp_Company = cmbCompanyList.SelectedItem
            End If
            sRenamedFileName = GetCustomFileName()
            ' nCnt goes up for every row, checked or not, so the numbers follow grid position.
            ' With only rows 1 and 3 checked, the files are "X (1).JPG" and "X (3).JPG".
            nCnt = 1
            Dim fdet As New Dictionary(Of String, FileDetail)
            Dim nCnt1 As Integer
            For nCnt1 = 0 To dgImages.Rows.Count - 1
                nRow = dgImages.Rows(nCnt1)
                If (nRow.Cells(0).Value = True) Then
                    fd = New FileDetail
                    fd.sSourceFileName = nRow.Cells(2).Tag
                    If Not String.IsNullOrEmpty(sRenamedFileName) And chkRename.Checked Then
                        sFileName = sRenamedFileName & " (" & nCnt.ToString & ").JPG"
                    Else
                        sFileName = nRow.Cells(2).Value + ".JPG"
                    End If
                    fd.sTargetFileName = sFileName
                    Dim nDup As Integer = 1
                    ' A name already taken gets "_1", "_2" and so on added to the base name, so
                    ' two rows both named "img" give "img.JPG" and "img_1.JPG".
                    While fdet.ContainsKey(fd.sTargetFileName)
                        fd.sTargetFileName = Path.GetFileNameWithoutExtension(sFileName) & "_" & nDup.ToString & ".JPG"
                        nDup = nDup + 1
                    End While
                    ' A missing description is passed on as an empty string.
                    fd.sDescription = IIf(nRow.Cells(3).Value = Nothing, "", nRow.Cells(3).Value)
                    fdet.Add(fd.sTargetFileName, fd)
                End If
                nCnt = nCnt + 1
            Next
            If fdet.Count > 0 Then
                cf.SetDetails(fdet.Values.ToList, opt)
            Else
                MessageBox.Show("Please select one or more file(s).", "PicPal")
            End If
        End If
    End Sub

#End Region

#Region "Setttings check boxes"
    ''' <summary>
    ''' Checking one size clears the other four, so at most one is on. Clearing them runs their own
    ''' handlers, which skip the clearing because they are unchecked and only mark the project as
    ''' changed.
    ''' </summary>
    Private Sub chkSize0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSize0.CheckedChanged
        If chkSize0.Checked Then
            chkSize1.Checked = False
            chkSize2.Checked = False
            chkSize3.Checked = False
            chkSize4.Checked = False
        End If
        MarkChanged()
    End Sub

    Private Sub chkSize1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSize1.CheckedChanged
        If chkSize1.Checked Then
            chkSize0.Checked = False
            chkSize2.Checked = False
            chkSize3.Checked = False
            chkSize4.Checked = False
        End If
        MarkChanged()
    End Sub

    Private Sub chkSize2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSize2.CheckedChanged
        If chkSize2.Checked Then
            chkSize0.Checked = False
            chkSize1.Checked = False
            chkSize3.Checked = False
            chkSize4.Checked = False
        End If
        MarkChanged()
    End Sub

    Private Sub chkSize3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSize3.CheckedChanged
        If chkSize3.Checked Then
            chkSize0.Checked = False
            chkSize2.Checked = False
            chkSize1.Checked = False
            chkSize4.Checked = False
        End If
        MarkChanged()
    End Sub

    Private Sub chkSize4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSize4.CheckedChanged
        If chkSize4.Checked Then
            chkSize0.Checked = False
            chkSize1.Checked = False
            chkSize2.Checked = False
            chkSize3.Checked = False
        End If
        MarkChanged()
    End Sub

#End Region

    ''' <summary>
    ''' "None" always sits at index 0 ahead of the stored companies, which btnConvert relies on.
    ''' </summary>
    Private Sub RefreshCombo()
        Me.cmbCompanyList.Items.Clear()
        cmbCompanyList.Items.Add("None")
        cmbCompanyList.Items.AddRange(m_AppSettings.m_Settings.Companies.ToArray)
        cmbCompanyList.SelectedIndex = 0
    End Sub

    Private Sub LoadSettings()
        Me.chkAutoHide.Checked = m_AppSettings.m_Settings.AutoHideMacroNotes
        Me.cmbPreviewSize.SelectedIndex = m_AppSettings.m_Settings.PreviewSize
    End Sub

    Private Sub SaveSettings()
        m_AppSettings.m_Settings.AutoHideMacroNotes = Me.chkAutoHide.Checked
        m_AppSettings.m_Settings.PreviewSize = cmbPreviewSize.SelectedIndex
        m_AppSettings.SavetoFile(GetSettingsFileName)
    End Sub

    ''' <summary>
    ''' Walks the children in tree order: master nodes become nested MasterMacroNote entries filled
    ''' by recursion, and note nodes become MacroNote entries holding the node's Tag as the
    ''' description.
    ''' </summary>
    Private Sub WriteMacroTree(ByVal parent As TreeNode, ByVal master As MasterMacroNote)

        Dim sNode As TreeNode
        For n As Integer = 0 To parent.Nodes.Count - 1
            sNode = parent.Nodes(n)
            If (sNode.ImageIndex = 0) Then
                Dim m As New MasterMacroNote()
                m.Name = sNode.Text
                WriteMacroTree(sNode, m)
                master.MacroNotes.Add(m)
            Else
                Dim note As New MacroNote
                note.NoteName = sNode.Text
                note.Description = sNode.Tag
                master.Notes.Add(note)
            End If
        Next
    End Sub

    Private Sub WriteMacroTree()
        ' The settings list is replaced first so that each save holds only the current tree, with
        ' no copies of earlier entries, even when the settings had no list.
        m_AppSettings.m_Settings.MacroNotes = New List(Of MasterMacroNote)
        Dim pNode As TreeNode
        For n As Integer = 0 To TreeView_Notes.Nodes.Count - 1
            pNode = TreeView_Notes.Nodes(n)
            Dim n1 As New MasterMacroNote()
            n1.Name = pNode.Text
            WriteMacroTree(pNode, n1)
            m_AppSettings.m_Settings.MacroNotes.Add(n1)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the nodes under parent from the stored master: sub-masters first, each filled by
    ''' recursion, then notes with their description in Tag.
    ''' </summary>
    Private Sub ReadMacroTree(ByVal parent As TreeNode, ByVal master As MasterMacroNote)
        For n As Integer = 0 To master.MacroNotes.Count - 1
            Dim sNode As TreeNode = parent.Nodes.Add(master.MacroNotes(n).Name)
            sNode.ImageIndex = 0
            sNode.SelectedImageIndex = 0
            ReadMacroTree(sNode, master.MacroNotes(n))
        Next
        For n As Integer = 0 To master.Notes.Count - 1
            Dim sNode As TreeNode = parent.Nodes.Add(master.Notes(n).NoteName)
            sNode.Tag = master.Notes(n).Description
            sNode.ImageIndex = 1
            sNode.SelectedImageIndex = 1
        Next
    End Sub

    Private Sub ReadMacroTree()
        ' With no stored list the tree is left as it is, without being cleared.
        If (m_AppSettings.m_Settings.MacroNotes Is Nothing) Then
            Return
        End If
        Me.TreeView_Notes.Nodes.Clear()
        Dim pNode As TreeNode
        For n As Integer = 0 To m_AppSettings.m_Settings.MacroNotes.Count - 1
            pNode = TreeView_Notes.Nodes.Add(m_AppSettings.m_Settings.MacroNotes(n).Name)
            pNode.ImageIndex = 0
            pNode.SelectedImageIndex = 0
            ReadMacroTree(pNode, m_AppSettings.m_Settings.MacroNotes(n))
        Next
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not (m_CurrentProject Is Nothing) Then
            If (m_CurrentProject.m_HasChanges = True) Then
                ' Answering No skips the save, but the window layout and notes tree below are
                ' saved either way.
                If MessageBox.Show("Do you want to save the changes made to current project?", "PicPal", MessageBoxButtons.YesNo) = DialogResult.Yes Then SaveProject()
            End If
        End If
        m_AppSettings.m_Settings.IsMaximized = (Me.WindowState = FormWindowState.Maximized)
        m_AppSettings.m_Settings.SplitterDistanceMacroNotes = SplitContainer4.SplitterDistance
        m_AppSettings.m_Settings.IsProjectPanelHidden = Me.hideToolStripButton.Checked
        ' The tree is copied into the settings before SaveSettings writes them to the file.
        WriteMacroTree()
        SaveSettings()
    End Sub

    Private Sub chkRename_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRename.CheckedChanged
        ' Rename can be clicked only while renaming is off and the rename box has text.
        btnRename.Enabled = Not (chkRename.Checked) And (txtReName.Text.Length > 0)
        txtReName.Enabled = chkRename.Checked
        chkAddImageSize.Enabled = chkRename.Checked
        ' While renaming is on, the file name column is set read-only.
        dgImages.Columns(2).ReadOnly = chkRename.Checked
        MarkChanged()
    End Sub

    Private Sub txtReName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReName.Leave

        MarkChanged()
    End Sub

    Private Sub SplitContainer3_Panel1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer3.MouseClick, PictureBox1.MouseClick
        ' Opens a fixed web address with the system's default handler when the picture or panel is
        ' clicked.
        Dim str As String = "https://www.paypal.com/cgi-bin/webscr?cmd=_donations&business=donate%40sample-vendor%2eexample&lc=US&item_name=Jane%20Sample&currency_code=USD&bn=PP-DonationsBF%3abtn_donateCC_LG%2egif%3aNonHosted"
        System.Diagnostics.Process.Start(str)
    End Sub

    Private Sub dgImages_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgImages.CellEndEdit
        Dim nCnt As Integer
        nCnt = e.RowIndex
        ' Edits are copied to the file entry at the same index as the grid row, and the Count
        ' guard skips rows with no matching entry.
        If Not (m_CurrentProject Is Nothing) Then
            If m_CurrentProject.m_Project.FileEntry.Count > nCnt Then
                If (e.ColumnIndex = 3) Then
                    m_CurrentProject.m_Project.FileEntry(nCnt).Description = dgImages.Rows(nCnt).Cells(e.ColumnIndex).Value
                    MarkChanged()
                ElseIf e.ColumnIndex = 0 And Not m_CurrentProject Is Nothing Then
                    ' The check state is written, and the project flagged as changed, only when
                    ' the value really differs, so ending an edit without a change leaves the
                    ' project unmarked.
                    If m_CurrentProject.m_Project.FileEntry(nCnt).IsChecked <> dgImages.Rows(nCnt).Cells(e.ColumnIndex).Value Then
                        m_CurrentProject.m_Project.FileEntry(nCnt).IsChecked = dgImages.Rows(nCnt).Cells(e.ColumnIndex).Value
                        m_CurrentProject.m_HasChanges = True
                    End If

                End If
            End If
        End If
    End Sub

    Private Sub btnRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRename.Click
        MarkChanged()
    End Sub

    Private Sub txtReName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReName.TextChanged
    End Sub

    Private Sub chkAddImageSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddImageSize.CheckedChanged
        MarkChanged()
    End Sub
End Class

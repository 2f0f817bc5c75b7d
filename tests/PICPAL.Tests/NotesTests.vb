Imports PICPAL

''' <summary>
''' These tests drive the notes tree, in which up to four levels of masters hold notes whose text is
''' kept in each node's Tag, through adding, editing, deleting, export and import.
''' </summary>
Public Class NotesTests

    <Fact>
    Public Sub ExportedNotesImportAgain()
        Dim root As String = App.NewRoot()
        Dim form As MainForm = App.Open(root)
        ' In the stock tree this node is Roof, then Asphalt, then Wind, as the exported line below
        ' confirms.
        Dim wind As TreeNode = form.TreeView_Notes.Nodes(0).Nodes(0).Nodes(3)
        form.TreeView_Notes.SelectedNode = wind
        form.TabControl2.SelectedIndex = 1
        ' The name contains a comma and the description a line break, both of which the CSV export
        ' has to escape.
        form.txtNoteName.Text = "Gust, strong"
        form.txtNoteDesc.Text = "Line one," & vbCrLf & "line two"
        form.btnAddNote.PerformClick()
        Dim csv As String = Path.Combine(root, "notes.csv")
        Ui.Answer(Ui.Pick(csv))
        form.btnExportMacros.PerformClick()
        ' Each CSV row lists the four master levels (the fourth is empty because Wind is the third
        ' level), then the note name and its description, with commas written as !@# and line
        ' breaks as ***^^^.
        Assert.Contains("Roof,Asphalt,Wind,,Gust!@# strong,Line one!@#***^^^line two", File.ReadAllLines(csv))

        form.TreeView_Notes.SelectedNode = form.TreeView_Notes.Nodes(0)
        ' Deleting the top node removes the whole tree, so the import below has to rebuild all of
        ' it.
        form.btnDelete.PerformClick()
        Assert.Equal(0, form.TreeView_Notes.Nodes.Count)
        ' Yes confirms that the existing notes will be overwritten.
        Ui.Reply(DialogResult.Yes)
        Ui.Answer(Ui.Pick(csv))
        form.btnImportMacros.PerformClick()

        Assert.Equal({"Exported file successfully!", "All existing notes will be overwritten, do you want to continue?", "Imported file successfully!"}, Ui.Messages)
        wind = form.TreeView_Notes.Nodes(0).Nodes(0).Nodes(3)
        ' Wind holds 23 notes after the import, the new one included, and the line break in its
        ' description is restored in the Tag.
        Assert.Equal(23, wind.Nodes.Count)
        Dim gust As TreeNode = wind.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Gust, strong")
        Assert.Equal("Line one," & vbCrLf & "line two", gust.Tag)
        Assert.Equal(4, form.TreeView_Notes.Nodes(0).Nodes(0).Nodes.Count)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub ImportWithABadHeaderLeavesTheNotes()
        Dim root As String = App.NewRoot()
        Dim form As MainForm = App.Open(root)
        Dim csv As String = Path.Combine(root, "bad.csv")
        ' The header does not match the one the export writes, so the import is refused.
        File.WriteAllLines(csv, {"Master,Note,Description", "Other,,"})
        Ui.Reply(DialogResult.Yes)
        Ui.Answer(Ui.Pick(csv))
        form.btnImportMacros.PerformClick()

        ' The tree is left exactly as it was: Roof is still the only top node, and no Other node
        ' is added.
        Assert.Equal("Roof", form.TreeView_Notes.Nodes.Cast(Of TreeNode).Single().Text)
        App.Close(form)
    End Sub

    ''' <summary>
    ''' Walks the tree by exact node text, one level per name. Single throws if a name is missing or
    ''' appears twice at a level.
    ''' </summary>
    Private Shared Function Node(form As MainForm, ParamArray path As String()) As TreeNode
        Dim nodes As TreeNodeCollection = form.TreeView_Notes.Nodes
        Dim found As TreeNode = Nothing
        For Each name As String In path
            found = nodes.Cast(Of TreeNode).Single(Function(n) n.Text = name)
            nodes = found.Nodes
        Next
        Return found
    End Function

    Private Shared Sub AddMaster(form As MainForm, parent As TreeNode, name As String)
        ' A parent of Nothing adds the master at the top level. Tab 0 holds the master fields.
        form.TreeView_Notes.SelectedNode = parent
        form.TabControl2.SelectedIndex = 0
        form.txtMasterMacro.Text = name
        form.btnAddMaster.PerformClick()
    End Sub

    <Fact>
    Public Sub AddMasterRefusesADuplicateSiblingAndAFifthLevel()
        Dim form As MainForm = App.Open(App.NewRoot())
        AddMaster(form, Nothing, "Siding")
        ' The sibling name differs from Asphalt only in case, yet it is refused as a duplicate.
        AddMaster(form, Node(form, "Roof"), "asphalt")
        AddMaster(form, Node(form, "Roof", "Asphalt", "Wind"), "Gusts")
        ' Gusts sits at the fourth level, so a master beneath it would be a fifth level and is
        ' refused.
        AddMaster(form, Node(form, "Roof", "Asphalt", "Wind", "Gusts"), "Deeper")
        AddMaster(form, Node(form, "Roof", "Asphalt", "Hail", "Skylight"), "Gutters")

        Assert.Equal({"A Master Macro with same name already exists. Please enter a different name", "Master Macro can be added only upto 4 levels!"}, Ui.Messages)
        Assert.Equal({"Roof", "Siding"}, form.TreeView_Notes.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal(1, Node(form, "Roof").Nodes.Count)
        Dim gusts As TreeNode = Node(form, "Roof", "Asphalt", "Wind", "Gusts")
        ' Image index 0 marks a master node; Gusts is added with no children and placed first
        ' among Wind's children.
        Assert.Equal(0, gusts.ImageIndex)
        Assert.Equal(0, gusts.Nodes.Count)
        Assert.Same(gusts, Node(form, "Roof", "Asphalt", "Wind").Nodes(0))
        ' With a note selected, the master goes beside the note.
        Assert.Equal(0, Node(form, "Roof", "Asphalt", "Hail", "Gutters").ImageIndex)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub NotesAreAddedUpToFiveHundredCharactersUpdatedAndDeleted()
        Dim form As MainForm = App.Open(App.NewRoot())
        form.TreeView_Notes.SelectedNode = Node(form, "Roof", "Asphalt", "Hail")
        form.TabControl2.SelectedIndex = 1
        form.txtNoteName.Text = "Gutter"
        ' 501 characters is one over the limit. The note is refused and nothing is added, so the
        ' next click, with a shorter text and the same name, is what creates Gutter.
        form.txtNoteDesc.Text = New String("x"c, 501)
        form.btnAddNote.PerformClick()
        form.txtNoteDesc.Text = "Hail dents on the gutter"
        form.btnAddNote.PerformClick()
        Assert.Equal({"Note Description can have a maximum length of 500 characters. Please reduce the text length"}, Ui.Messages)
        Assert.Equal("Hail dents on the gutter", Node(form, "Roof", "Asphalt", "Hail", "Gutter").Tag)

        form.TreeView_Notes.SelectedNode = Node(form, "Roof", "Asphalt", "Hail", "Gutter")
        form.txtNoteName.Text = "Gutters"
        form.txtNoteDesc.Text = "Hail dents on the gutters"
        ' Updating renames the selected note and replaces its Tag.
        form.btnUpdateNote.PerformClick()
        Assert.Equal("Hail dents on the gutters", Node(form, "Roof", "Asphalt", "Hail", "Gutters").Tag)
        form.TreeView_Notes.SelectedNode = Node(form, "Roof", "Asphalt", "Hail")
        form.txtMasterMacro.Text = "Hail Storm"
        ' Renaming a master keeps its children: Hail had 10 notes plus the new Gutter, making 11.
        form.btnUpdateMaster.PerformClick()
        Assert.Equal(11, Node(form, "Roof", "Asphalt", "Hail Storm").Nodes.Count)

        form.TreeView_Notes.SelectedNode = Node(form, "Roof", "Asphalt", "Hail Storm", "Gutters")
        form.btnDelete.PerformClick()
        Assert.Equal(10, Node(form, "Roof", "Asphalt", "Hail Storm").Nodes.Count)
        form.TreeView_Notes.SelectedNode = Node(form, "Roof", "Asphalt", "Hail Storm")
        ' Deleting a master removes it together with all its notes, leaving its siblings in their
        ' order.
        form.btnDelete.PerformClick()
        Assert.Equal({"Consequential Damage", "Material Notes", "Wind"}, Node(form, "Roof", "Asphalt").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        App.Close(form)
    End Sub

    <Fact>
    Public Sub UsingANoteAppendsItOnceAndCutsTheDescriptionAtFiveHundred()
        Dim root As String = App.NewRoot()
        Dim form As MainForm = App.OpenWithPhotos(root, "a.jpg", "b.jpg")
        form.dgImages.Rows(0).Cells(3).Value = "Roof damage."
        ' With 495 characters, this description is close enough to the 500 limit that the note
        ' must be cut.
        form.dgImages.Rows(1).Cells(3).Value = New String("y"c, 495)
        form.TreeView_Notes.SelectedNode = Node(form, "Roof", "Asphalt", "Hail", "Shingle")
        Dim note As String = "This is a photo of hail damage to the roof shingles"

        form.dgImages.CurrentCell = form.dgImages.Rows(0).Cells(3)
        ' EndEdit commits the set values, so Use works on the stored descriptions.
        form.dgImages.EndEdit()
        ' Use appends the selected note to the current cell. Roof damage. already ends with a full
        ' stop, so only a space is put between them.
        form.btnUse.PerformClick()
        ' A double-click on the tree applies the same note to the same row again, yet the expected
        ' text holds it once, so a note already present is not appended twice.
        Ui.Raise(form.TreeView_Notes, "OnDoubleClick", EventArgs.Empty)
        form.dgImages.CurrentCell = form.dgImages.Rows(1).Cells(3)
        form.dgImages.EndEdit()
        form.btnUse.PerformClick()

        Assert.Equal("Roof damage. " & note, form.m_CurrentProject.m_Project.FileEntry(0).Description)
        Dim cut As String = form.m_CurrentProject.m_Project.FileEntry(1).Description
        ' The 495 y's have no full stop, so ". " is added: 495 + 2 = 497 characters, leaving room
        ' for only the first 3 characters of the note before the cut at 500.
        Assert.Equal((New String("y"c, 495) & ". " & note).Substring(0, 500), cut)
        Assert.Equal(cut, form.dgImages.Rows(1).Cells(3).Value)
        Assert.Equal({"Picture description cannot exceed 500 characters. Exceeding text it trimmed from the end."}, Ui.Messages)
        form.saveToolStripButton.PerformClick()
        Assert.Equal("Roof damage. " & note, Project.LoadFromFile(Path.Combine(root, "Projects", "Photos", "Photos.cpr")).FileEntry(0).Description)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub NotesPanelAutoHidesOverThePhotosAndItsLinksExpandAndCollapseTheTree()
        Dim form As MainForm = App.Open(App.NewRoot())
        ' While auto-hide is off, entering the grid leaves the notes panel open.
        Ui.Raise(form.dgImages, "OnMouseEnter", EventArgs.Empty)
        Assert.False(form.SplitContainer4.Panel2Collapsed)
        form.chkAutoHide.Checked = True
        Ui.Raise(form.dgImages, "OnMouseEnter", EventArgs.Empty)
        Assert.True(form.SplitContainer4.Panel2Collapsed)
        ' Entering Button2 brings the hidden panel back.
        Ui.Raise(form.Button2, "OnMouseEnter", EventArgs.Empty)
        Assert.False(form.SplitContainer4.Panel2Collapsed)

        Ui.Raise(form.LinkLabel_Expand, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(form.LinkLabel_Expand.Links(0)))
        Assert.True(Node(form, "Roof", "Asphalt", "Hail").IsExpanded)
        Ui.Raise(form.LinkLabel_Collapse, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(form.LinkLabel_Collapse.Links(0)))
        Assert.False(Node(form, "Roof").IsExpanded)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub ACaptionGivenWithUseItIsSavedOnClose()
        Dim root As String = App.NewRoot()
        Dim form As MainForm = App.OpenWithPhotos(root, "a.jpg")
        form.TreeView_Notes.SelectedNode = Node(form, "Roof", "Asphalt", "Hail", "Shingle")
        form.dgImages.ClearSelection()
        ' Only the description cell is selected, and no cell is being edited. The description
        ' starts empty, so the saved text is the note alone with no separator.
        form.dgImages.Rows(0).Cells(3).Selected = True
        form.btnUse.PerformClick()
        Ui.Reply(DialogResult.Yes)
        form.closeToolStripButton.PerformClick()

        Assert.Equal({"Do you want to save the changes made to current project?"}, Ui.Messages)
        Assert.Equal("This is a photo of hail damage to the roof shingles", Project.LoadFromFile(Path.Combine(root, "Projects", "Photos", "Photos.cpr")).FileEntry(0).Description)
        App.Close(form)
    End Sub

End Class

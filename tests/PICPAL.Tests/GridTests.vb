Imports PICPAL

''' <summary>
''' These tests check how the photo grid and the project's FileEntry list are kept in step through
''' clicks, edits, drags and hovering.
''' </summary>
Public Class GridTests

    Private Shared Function Names(form As MainForm) As String()
        ' Returns the name column of every row in grid order.
        Return form.dgImages.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToArray()
    End Function

    <Fact>
    Public Sub CheckAllUncheckAllAndDeleteChecked()
        Dim root As String = App.NewRoot()
        Dim form As MainForm = App.OpenWithPhotos(root, "a.jpg", "b.jpg", "c.jpg")
        Dim entries As List(Of FileEntry) = form.m_CurrentProject.m_Project.FileEntry
        ' ToolStripButton2 clears every tick and ToolStripButton1 sets them all again, in both the
        ' entries and the grid's column 0.
        form.ToolStripButton2.PerformClick()
        Assert.All(entries, Sub(f) Assert.False(f.IsChecked))
        form.ToolStripButton1.PerformClick()
        Assert.All(entries, Sub(f) Assert.True(f.IsChecked))
        Assert.All(form.dgImages.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.True(r.Cells(0).Value))

        form.ToolStripButton2.PerformClick()
        ' The clicks go to the centre of the check-box cell and arrive as down, up, then click,
        ' the same order a real click produces, so rows a and c are ticked.
        For Each row As Integer In {0, 2}
            Dim box As Rectangle = form.dgImages.GetCellDisplayRectangle(0, row, False)
            Dim tick As New MouseEventArgs(MouseButtons.Left, 1, box.X + box.Width \ 2, box.Y + box.Height \ 2, 0)
            Ui.Raise(form.dgImages, "OnMouseDown", tick)
            Ui.Raise(form.dgImages, "OnMouseUp", tick)
            Ui.Raise(form.dgImages, "OnMouseClick", tick)
        Next
        ' ToolStripButton3 deletes the ticked rows. The assertions check that the grid, the
        ' entries, the Files folder and the saved .cpr all drop to b alone.
        form.ToolStripButton3.PerformClick()

        Assert.Equal({"b"}, Names(form))
        Assert.Equal({"b.jpg"}, entries.Select(Function(f) f.FileName))
        Dim files As String = Path.Combine(root, "Projects", "Photos", "Files")
        Assert.Equal({"b.jpg"}, Directory.GetFiles(files).Select(AddressOf Path.GetFileName))
        Assert.Equal(1, Project.LoadFromFile(Path.Combine(root, "Projects", "Photos", "Photos.cpr")).FileEntry.Count)
        Assert.Equal(1, form.numTotalFiles.Value)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub AnEditedDescriptionIsSavedFromTheToolStripAndOnClose()
        Dim root As String = App.NewRoot()
        Dim form As MainForm = App.OpenWithPhotos(root, "a.jpg", "b.jpg")
        Dim cpr As String = Path.Combine(root, "Projects", "Photos", "Photos.cpr")
        form.dgImages.CurrentCell = form.dgImages.Rows(1).Cells(3)
        ' The edit is left open and never committed, so the save button must commit the pending
        ' cell text before it writes the .cpr.
        form.dgImages.BeginEdit(True)
        form.dgImages.EditingControl.Text = "Cracked tile"
        form.saveToolStripButton.PerformClick()
        Assert.Equal("Cracked tile", Project.LoadFromFile(cpr).FileEntry(1).Description)

        form.dgImages.CurrentCell = form.dgImages.Rows(0).Cells(3)
        form.dgImages.BeginEdit(True)
        form.dgImages.EditingControl.Text = "Loose ridge"
        ' EndEdit commits the text straight into the FileEntry, but the file stays unsaved until
        ' the close prompt below is answered.
        form.dgImages.EndEdit()
        Assert.Equal("Loose ridge", form.m_CurrentProject.m_Project.FileEntry(0).Description)
        ' Yes answers the save prompt that closing raises.
        Ui.Reply(DialogResult.Yes)
        form.closeToolStripButton.PerformClick()
        Assert.Equal({"Do you want to save the changes made to current project?"}, Ui.Messages)
        Assert.Equal("Loose ridge", Project.LoadFromFile(cpr).FileEntry(0).Description)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub DraggingARowMovesItInTheGridAndTheProject()
        Dim form As MainForm = App.OpenWithPhotos(App.NewRoot(), "a.jpg", "b.jpg", "c.jpg")
        Dim grid As DataGridView = form.dgImages
        Dim from As Rectangle = grid.GetCellDisplayRectangle(2, 0, False)
        ' A left press on the name cell of row 0 starts the drag that the drop below completes.
        Ui.Raise(grid, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, from.X + 5, from.Y + 5, 0))
        Dim target As Rectangle = grid.GetCellDisplayRectangle(2, 2, False)
        ' DragEventArgs carries screen coordinates, so the drop point inside row 2 is converted
        ' from grid coordinates.
        Dim drop As Point = grid.PointToScreen(New Point(target.X + 5, target.Y + 5))
        Ui.Raise(grid, "OnDragDrop", New DragEventArgs(New DataObject(grid.Rows(0)), 0, drop.X, drop.Y, DragDropEffects.Move, DragDropEffects.Move))

        ' Dropping row a onto the row of c moves it to index 2, and the entries are reordered the
        ' same way.
        Assert.Equal({"b", "c", "a"}, Names(form))
        Assert.Equal({"b.jpg", "c.jpg", "a.jpg"}, form.m_CurrentProject.m_Project.FileEntry.Select(Function(f) f.FileName))

        ' Files dragged in from outside are refused, and nothing moves.
        Dim files As New DragEventArgs(New DataObject(DataFormats.FileDrop, {"x.jpg"}), 0, drop.X, drop.Y, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.None)
        ' The outside drag offers a file list with an allowed effect of None, and the grid order
        ' must not change.
        Ui.Raise(grid, "OnDragOver", files)
        Ui.Raise(grid, "OnDragDrop", files)
        Assert.Equal({"b", "c", "a"}, Names(form))
        App.Close(form)
    End Sub

    <Fact>
    Public Sub HoveringAThumbnailShowsThePreviewAtTheChosenSize()
        Dim form As MainForm = App.OpenWithPhotos(App.NewRoot(), "a.jpg")
        Dim over As New DataGridViewCellMouseEventArgs(1, 0, 5, 5, New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
        ' With the first preview size selected, hovering the thumbnail column shows no preview
        ' window.
        form.cmbPreviewSize.SelectedIndex = 0
        Ui.Raise(form.dgImages, "OnCellMouseMove", over)
        Dim zoom As ZoomBox = Application.OpenForms.OfType(Of ZoomBox).SingleOrDefault()
        Assert.True(zoom Is Nothing OrElse Not zoom.Visible)

        ' Under Mono the preview window's first showing raises its Move, which hides it; the pointer's
        ' next move over the thumbnail shows it again.
        form.cmbPreviewSize.SelectedIndex = 2
        Ui.Raise(form.dgImages, "OnCellMouseMove", over)
        Ui.Raise(form.dgImages, "OnCellMouseMove", over)
        zoom = Application.OpenForms.OfType(Of ZoomBox).Single()
        Assert.True(zoom.Visible)
        ' The third preview size gives a 460 x 395 window holding the photo scaled to 320 x 240.
        Assert.Equal(New Size(460, 395), zoom.Size)
        Assert.Equal(New Size(320, 240), zoom.PictureBox1.Image.Size)
        Assert.StartsWith("a.jpg", zoom.lblFileName.Text)
        ' Moving onto column 2, away from the thumbnails, hides the preview again.
        Ui.Raise(form.dgImages, "OnCellMouseMove", New DataGridViewCellMouseEventArgs(2, 0, 5, 5, New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0)))
        Assert.False(zoom.Visible)
        App.Close(form)
    End Sub

End Class

Imports PICPAL

Public Class NotesTests

    <Fact>
    Public Sub ExportedNotesImportAgain()
        Dim root As String = App.NewRoot()
        Dim form As MainForm = App.Open(root)
        Dim wind As TreeNode = form.TreeView_Notes.Nodes(0).Nodes(0).Nodes(3)
        form.TreeView_Notes.SelectedNode = wind
        form.TabControl2.SelectedIndex = 1
        form.txtNoteName.Text = "Gust, strong"
        form.txtNoteDesc.Text = "Line one," & vbCrLf & "line two"
        form.btnAddNote.PerformClick()
        Dim csv As String = Path.Combine(root, "notes.csv")
        Ui.Answer(Ui.Pick(csv))
        form.btnExportMacros.PerformClick()
        Assert.Contains("Roof,Asphalt,Wind,,Gust!@# strong,Line one!@#***^^^line two", File.ReadAllLines(csv))

        form.TreeView_Notes.SelectedNode = form.TreeView_Notes.Nodes(0)
        form.btnDelete.PerformClick()
        Assert.Equal(0, form.TreeView_Notes.Nodes.Count)
        Ui.Reply(DialogResult.Yes)
        Ui.Answer(Ui.Pick(csv))
        form.btnImportMacros.PerformClick()

        Assert.Equal({"Exported file successfully!", "All existing notes will be overwritten, do you want to continue?", "Imported file successfully!"}, Ui.Messages)
        wind = form.TreeView_Notes.Nodes(0).Nodes(0).Nodes(3)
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
        File.WriteAllLines(csv, {"Master,Note,Description", "Other,,"})
        Ui.Reply(DialogResult.Yes)
        Ui.Answer(Ui.Pick(csv))
        form.btnImportMacros.PerformClick()

        Assert.Equal("Roof", form.TreeView_Notes.Nodes.Cast(Of TreeNode).Single().Text)
        App.Close(form)
    End Sub

End Class

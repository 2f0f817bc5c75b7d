Imports PICPAL

Public Class StartTests

    <Fact>
    Public Sub FirstStartWritesDefaultSettingsAndShowsTheNoteTree()
        ' Deleting the settings file makes this a first start.
        File.Delete(App.SettingsFile)
        Dim form As MainForm = App.Show()

        Dim saved As Settings = Settings.LoadFromFile(App.SettingsFile)
        Assert.Equal("Roof", saved.MacroNotes.Single().Name)
        Dim roof As TreeNode = form.TreeView_Notes.Nodes.Cast(Of TreeNode).Single()
        Assert.Equal("Roof", roof.Text)
        Dim asphalt As TreeNode = roof.Nodes(0)
        Assert.Equal({"Consequential Damage", "Hail", "Material Notes", "Wind"}, asphalt.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' Wind, the fourth child, holds 22 notes, and the first shows image 1 of the tree's two
        ' images.
        Assert.Equal(22, asphalt.Nodes(3).Nodes.Count)
        Assert.Equal(1, asphalt.Nodes(3).Nodes(0).ImageIndex)
        Assert.Equal(2, form.TreeView_Notes.ImageList.Images.Count)
        Assert.Equal(saved.DefaultOutputFolder, Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "PicPal Output"))
        ' With no project open, Convert stays disabled.
        Assert.False(form.btnConvert.Enabled)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub TheStartShowsTheMainFormOnlyBehindTheLicenceCheck()
        ' Ui.Start clears the queues and messages. The form count taken after it lets the test
        ' show that Main leaves no new window open.
        Ui.Start()
        Dim open As Integer = Application.OpenForms.Count
        AppMgr.Main()
        ' Main shows exactly this one message and returns with no main window left open.
        Assert.Equal({"PicPal could not verify its licence: the licence service is not available."}, Ui.Messages)
        Assert.Equal(open, Application.OpenForms.Count)
    End Sub

End Class

Imports PICPAL

Public Class WindowTests

    <Fact>
    Public Sub ClosingAProjectOrTheWindowAsksToSaveOnlyWhenSomethingChanged()
        Dim root As String = App.NewRoot()
        Dim file As String = Path.Combine(root, "Projects", "Claim", "Claim.cpr")
        Dim form As MainForm = App.Open(root, newProject:="Claim")
        ' A new project with no edits closes without any save prompt.
        form.closeToolStripButton.PerformClick()
        Assert.Empty(Ui.Messages)

        Ui.Answer(Sub(f) CType(f, RecentProjectsForm).btnOK.PerformClick())
        form.openToolStripButton.PerformClick()
        form.txtClaimNumber.Text = "C-1"
        ' Answering No to the save prompt discards the edit, so the file keeps no claim number.
        Ui.Reply(DialogResult.No)
        form.closeToolStripButton.PerformClick()
        Assert.Null(Project.LoadFromFile(file).ClaimNumber)

        Ui.Answer(Sub(f) CType(f, RecentProjectsForm).btnOK.PerformClick())
        form.openToolStripButton.PerformClick()
        form.txtClaimNumber.Text = "C-2"
        Ui.Reply(DialogResult.Yes)
        form.closeToolStripButton.PerformClick()

        ' Two save prompts, one for each edited close, and Yes writes C-2.
        Assert.Equal(2, Ui.Messages.Where(Function(m) m = "Do you want to save the changes made to current project?").Count())
        Assert.Equal("C-2", Project.LoadFromFile(file).ClaimNumber)
        Assert.Null(form.m_CurrentProject)
        ' After the close, no project is open and Convert is disabled again.
        Assert.False(form.btnConvert.Enabled)

        Ui.Answer(Sub(f) CType(f, RecentProjectsForm).btnOK.PerformClick())
        form.openToolStripButton.PerformClick()
        form.txtClaimNumber.Text = "C-3"
        Ui.Reply(DialogResult.Yes)
        ' Closing the window itself also prompts, as the third message, and Yes saves C-3.
        form.Close()
        Assert.Equal(3, Ui.Messages.Count)
        Assert.Equal("C-3", Project.LoadFromFile(file).ClaimNumber)
        App.Close(form)
    End Sub

    ''' <summary>
    ''' Mono reports a maximized window as Normal, so the maximized state is left out here.
    ''' </summary>
    <Fact>
    Public Sub ClosingTheWindowSavesTheLayoutAndTheNextStartRestoresIt()
        Dim form As MainForm = App.Open(App.NewRoot())
        ' Hide collapses the left panel of SplitContainer1.
        form.hideToolStripButton.PerformClick()
        Assert.True(form.SplitContainer1.Panel1Collapsed)
        form.chkAutoHide.Checked = True
        form.cmbPreviewSize.SelectedIndex = 3
        form.SplitContainer4.SplitterDistance = 500
        App.Close(form)

        ' A second App.Show starts from the settings file that the close wrote, so the asserts
        ' check that the layout was restored.
        form = App.Show()
        Assert.True(form.hideToolStripButton.Checked)
        Assert.True(form.SplitContainer1.Panel1Collapsed)
        Assert.True(form.chkAutoHide.Checked)
        Assert.Equal(3, form.cmbPreviewSize.SelectedIndex)
        Assert.Equal(500, Settings.LoadFromFile(App.SettingsFile).SplitterDistanceMacroNotes)
        Assert.Equal(500, form.SplitContainer4.SplitterDistance)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub ErrorsGoToTheDaysLogFile()
        Dim root As String = App.NewRoot()
        Dim form As MainForm = App.Open(root, newProject:="Broken")
        Dim bad As String = Path.Combine(root, "bad.jpg")
        File.WriteAllText(bad, "not a picture")
        Ui.Answer(Ui.Pick(bad))
        form.btnAddFiles.PerformClick()

        ' The log file is named with the day in dd-MMM-yyyy form and sits under Logs in the test
        ' root.
        Dim log As String = Path.Combine(root, "Logs", "ErrorLog_PicPal" & Date.Today.ToString("dd-MMM-yyyy") & ".txt")
        ' The logged path is the copy under the project's Files folder, so the failure is recorded
        ' for the copied file, not the picked one.
        Assert.Contains("ResizeImage Failed '" & Path.Combine(root, "Projects", "Broken", "Files", "bad.jpg"), File.ReadAllText(log))
        App.Close(form)
    End Sub

End Class

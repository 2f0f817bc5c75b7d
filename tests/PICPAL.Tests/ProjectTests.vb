Imports PICPAL

''' <summary>
''' The tests drive the main window in-process. Modal windows it opens take the actions queued with
''' Ui.Answer, in the order they open. The text of each message box is collected in Ui.Messages, so
''' the asserts can check both the window state and what was shown.
''' </summary>
Public Class ProjectTests

    <Fact>
    Public Sub NewProjectMakesItsFoldersAndFileTakesTheDefaultsAndHeadsTheRecentList()
        Dim root As String = App.NewRoot()
        ' The lambda sets DefaultCreateZip on the settings it is given before the window opens, so
        ' the new project can be checked for taking that default.
        Dim form As MainForm = App.Open(root, Sub(s) s.DefaultCreateZip = True, "Smith Claim")

        Dim folder As String = Path.Combine(root, "Projects", "Smith Claim")
        Assert.True(Directory.Exists(Path.Combine(folder, "Files")))
        ' Reading the .cpr back from disk checks what was saved, not only what the window shows.
        Dim saved As Project = Project.LoadFromFile(Path.Combine(folder, "Smith Claim.cpr"))
        Assert.Equal(folder, saved.ProjectFolder)
        Assert.Equal(Path.Combine(root, "Output"), saved.OutputFolder)
        Assert.True(saved.CreateZip)
        Assert.True(form.chkCreateZip.Checked)
        Assert.Equal("Smith Claim", form.m_AppSettings.m_Settings.RecentProjects(0).ProjectName)
        ' Recent submenu items are labelled with a 1-based position and the project name, so the
        ' newest project shows as "1 - Smith Claim".
        Assert.Equal("1 - Smith Claim", App.MenuItem(form, "recentprojectsmenuitem").DropDownItems(0).Text)
        Assert.True(form.btnConvert.Enabled)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub NewProjectRefusesAnEmptyNameAndOneThatExists()
        Dim root As String = App.NewRoot()
        Directory.CreateDirectory(Path.Combine(root, "Projects", "Taken"))
        Dim form As MainForm = App.Open(root)
        ' One queued answer drives the whole dialog. It clicks OK with an empty name, then OK with
        ' the name of a folder that already exists, then Cancel. Each refused OK shows a message
        ' box, which Ui answers with its first button without using up a queued answer.
        Ui.Answer(Sub(f)
                      Dim dialog As NewProjectForm = f
                      dialog.btnOK.PerformClick()
                      dialog.txtProjectName.Text = "Taken"
                      dialog.btnOK.PerformClick()
                      dialog.btnCancel.PerformClick()
                  End Sub)
        form.newToolStripButton.PerformClick()

        ' Exactly these two messages, in this order, show that both refusals kept the dialog open.
        ' The asserts after them show that Cancel leaves no project open and adds nothing to the
        ' recent list.
        Assert.Equal({"Please enter a project name.", "A project with the same name already exists. Please enter a different name."}, Ui.Messages)
        Assert.Null(form.m_CurrentProject)
        Assert.Empty(form.m_AppSettings.m_Settings.RecentProjects)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub OpenProjectFromTheRecentList()
        Dim root As String = App.NewRoot()
        Dim form As MainForm = App.Open(root, newProject:="First")
        ' Second is created after First, so First is the older entry in the recent dialog below.
        Ui.Answer(App.NameProject("Second"))
        form.newToolStripButton.PerformClick()
        Assert.Equal("Second", form.lblProjectName.Text)

        Ui.Answer(Sub(f)
                      Dim dialog As RecentProjectsForm = f
                      ' Items(1) is First, because the recent list is kept newest first.
                      dialog.lstProjects.Items(1).Selected = True
                      dialog.btnOK.PerformClick()
                  End Sub)
        form.openToolStripButton.PerformClick()

        Assert.Equal("First", form.lblProjectName.Text)
        Assert.Equal(Path.Combine(root, "Projects", "First"), form.txtFolder.Text)
        ' Opening First puts it back at the head of the recent list.
        Assert.Equal("First", form.m_AppSettings.m_Settings.RecentProjects(0).ProjectName)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub OpenProjectFollowsAFolderThatWasMoved()
        Dim root As String = App.NewRoot()
        Dim form As MainForm = App.Open(root, newProject:="Moved")
        Dim folder As String = Path.Combine(root, "Projects", "Moved")
        ' The output folder is set inside the project folder and saved, so the move below carries
        ' it along.
        form.txtOutputFolder.Text = Path.Combine(folder, "Out")
        form.saveToolStripButton.PerformClick()
        form.closeToolStripButton.PerformClick()
        Dim moved As String = Path.Combine(root, "Elsewhere")
        Directory.Move(folder, moved)

        ' The first answer clicks Browse in the recent dialog. The file dialog that opens then
        ' takes the second answer, which picks the .cpr at its new place.
        Ui.Answer(Sub(f) CType(f, RecentProjectsForm).btnBrowse.PerformClick(), Ui.Pick(Path.Combine(moved, "Moved.cpr")))
        form.openToolStripButton.PerformClick()

        ' After opening from the new place, the project folder follows the .cpr and the change is
        ' written back to the file. The output box shows Output under the moved folder, not the
        ' Out folder saved before the move.
        Assert.Equal(moved, form.m_CurrentProject.m_Project.ProjectFolder)
        Assert.Equal(Path.Combine(moved, "Output"), form.txtOutputFolder.Text)
        Assert.Equal(moved, Project.LoadFromFile(Path.Combine(moved, "Moved.cpr")).ProjectFolder)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub OpeningTheOpenProjectKeepsItsUnsavedEdits()
        Dim form As MainForm = App.Open(App.NewRoot(), newProject:="Open")
        ' The claim number is changed without saving, so the project has unsaved edits when Open
        ' is used.
        form.txtClaimNumber.Text = "C-17"
        Ui.Answer(Sub(f) CType(f, RecentProjectsForm).btnOK.PerformClick())
        ' OK is clicked straight away in the recent dialog. No message appears and the edit and
        ' changes flag survive, so the open project is neither reloaded nor asked about.
        form.openToolStripButton.PerformClick()

        Assert.Empty(Ui.Messages)
        Assert.Equal("C-17", form.txtClaimNumber.Text)
        Assert.True(form.m_CurrentProject.m_HasChanges)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub AProjectThatFailsToLoadLeavesTheRecentListAndAnotherOpensAfterIt()
        Dim root As String = App.NewRoot()
        Dim broken As String = Path.Combine(root, "Broken", "Broken.cpr")
        Directory.CreateDirectory(Path.GetDirectoryName(broken))
        ' The .cpr holds unclosed XML, so loading it fails.
        File.WriteAllText(broken, "<Project><FileEntry>")
        Dim culture As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
        ' A German culture is set before the failed load so the test can show that the load leaves
        ' the user's culture in place. The original culture is restored afterwards.
        Globalization.CultureInfo.CurrentCulture = New Globalization.CultureInfo("de-DE")
        ' Broken is added to the recent list before Kept is created, so Kept heads the list and
        ' Broken is item 1.
        Dim form As MainForm = App.Open(root, Sub(s) s.RecentProjects.Add(New ProjectLink With {.ProjectName = "Broken", .ProjectFilePath = broken}), "Kept")
        Ui.Answer(Sub(f)
                      Dim dialog As RecentProjectsForm = f
                      dialog.lstProjects.Items(1).Selected = True
                      dialog.btnOK.PerformClick()
                  End Sub)
        form.openToolStripButton.PerformClick()

        ' A single message is shown. The asserts after it show that Broken is dropped from the
        ' recent list and no project is open.
        Assert.Equal("Failed to open project, the project may have been removed from the Projects folder.", Ui.Messages.Single())
        Assert.Equal({"Kept"}, form.m_AppSettings.m_Settings.RecentProjects.Select(Function(l) l.ProjectName))
        Assert.Null(form.m_CurrentProject)
        ' The failed load leaves the user's culture in place.
        Assert.Equal("de-DE", Globalization.CultureInfo.CurrentCulture.Name)
        Globalization.CultureInfo.CurrentCulture = culture
        ' OK on the first item opens Kept, showing that the window still works after the failure.
        Ui.Answer(Sub(f) CType(f, RecentProjectsForm).btnOK.PerformClick())
        form.openToolStripButton.PerformClick()
        Assert.Equal("Kept", form.lblProjectName.Text)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub TheRecentSubmenuListsTheSixLatestAndOpensTheChosenOne()
        Dim form As MainForm = App.Open(App.NewRoot(), newProject:="P1")
        ' Creating P2 to P7 gives seven projects in all.
        For i As Integer = 2 To 7
            Ui.Answer(App.NameProject("P" & i))
            form.newToolStripButton.PerformClick()
        Next
        Dim recent As ToolStripItemCollection = App.MenuItem(form, "recentprojectsmenuitem").DropDownItems
        ' The submenu holds only six entries, newest first, so P1, the oldest, is left out.
        Assert.Equal({"1 - P7", "2 - P6", "3 - P5", "4 - P4", "5 - P3", "6 - P2"}, recent.Cast(Of ToolStripItem).Select(Function(i) i.Text))

        ' recent(2) is "3 - P5". Ui.Click raises its Click without the menu being open.
        Ui.Click(recent(2))
        Assert.Equal("P5", form.lblProjectName.Text)
        ' Opening P5 moves it to the head, so the submenu is rebuilt with "1 - P5" first.
        Assert.Equal("1 - P5", App.MenuItem(form, "recentprojectsmenuitem").DropDownItems(0).Text)
        App.Close(form)
    End Sub

End Class

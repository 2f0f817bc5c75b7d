Imports PICPAL

''' <summary>
''' Starts MainForm as AppMgr does once the licence check has passed, with a settings file of its
''' own under a fresh temporary folder.
''' </summary>
Friend Module App

    ''' <summary>
    ''' The settings file MainForm reads, one level above CommonAppDataPath.
    ''' </summary>
    Public ReadOnly Property SettingsFile As String
        Get
            Return Path.Combine(Path.GetDirectoryName(Application.CommonAppDataPath), "PicPalSettings.cst")
        End Get
    End Property

    ''' <summary>
    ''' Writes the default settings with projects, output and logs under root, lets change adjust
    ''' them, then opens MainForm. The New Project dialog that opens on Shown takes newProject, or is
    ''' cancelled.
    ''' </summary>
    Public Function Open(root As String, Optional change As Action(Of Settings) = Nothing, Optional newProject As String = Nothing) As MainForm
        Dim app As New AppSettings With {.m_Settings = New Settings}
        app.InitializeSetting()
        app.m_Settings.DefaultFolder = Path.Combine(root, "Projects")
        app.m_Settings.DefaultOutputFolder = Path.Combine(root, "Output")
        app.m_Settings.LogFilePath = Path.Combine(root, "Logs")
        If change IsNot Nothing Then change(app.m_Settings)
        app.SavetoFile(SettingsFile)
        Return Show(newProject)
    End Function

    Public Function Show(Optional newProject As String = Nothing) As MainForm
        Ui.Start()
        Ui.Answer(If(newProject Is Nothing, Ui.Cancel, NameProject(newProject)))
        Dim form As New MainForm()
        form.Show()
        Ui.Pump()
        Return form
    End Function

    Public Function NameProject(name As String) As Action(Of Form)
        Return Sub(f)
                   Dim dialog As NewProjectForm = f
                   dialog.txtProjectName.Text = name
                   dialog.btnOK.PerformClick()
               End Sub
    End Function

    Public Function NewRoot() As String
        Dim root As String = Path.Combine(Path.GetTempPath(), "picpal-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(root)
        Return root
    End Function

    ''' <summary>
    ''' Closes the form, answering No to saving the project.
    ''' </summary>
    Public Sub Close(form As MainForm)
        Ui.Reply(DialogResult.No)
        form.Close()
        form.Dispose()
        Assert.Empty(Ui.Errors)
    End Sub

    ''' <summary>
    ''' A new project of that name holding the given photos, made through New Project and Import Photo(s).
    ''' </summary>
    Public Function OpenWithPhotos(root As String, ParamArray names As String()) As MainForm
        Dim form As MainForm = Open(root, newProject:="Photos")
        Ui.Answer(Ui.Pick(names.Select(Function(n) Photos.Make(Path.Combine(root, "Camera"), n, 320, 240)).ToArray()))
        form.btnAddFiles.PerformClick()
        Return form
    End Function

    Public Function MenuItem(form As MainForm, name As String) As ToolStripMenuItem
        Return form.Controls.OfType(Of MenuStrip)().First().Items.OfType(Of ToolStripMenuItem) _
            .SelectMany(Function(top) top.DropDownItems.OfType(Of ToolStripMenuItem).Concat({top})).First(Function(i) i.Name = name)
    End Function
End Module

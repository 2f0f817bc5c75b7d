Imports System.IO

''' <summary>
''' Asks for the name of a new project. On OK, m_SelectedProject holds a project whose
''' ProjectFolder is still the projects root; MainForm's Initialize then makes its own folder.
''' </summary>
Public Class NewProjectForm

    ''' <summary>
    ''' This must be set before the form is shown, because OK reads the settings through it.
    ''' </summary>
    Public frmMain As MainForm
    Public m_SelectedProject As AppProject

    ''' <summary>
    ''' A name is refused when it is empty or when its project already exists, in the recent list
    ''' or as a folder under the projects root.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sName As String = txtProjectName.Text.Trim()
        If sName.Length = 0 Then
            MessageBox.Show("Please enter a project name.", "PicPal")
            txtProjectName.Focus()
            Return
        End If

        Dim sRoot As String = frmMain.m_AppSettings.m_Settings.DefaultFolder
        Dim sFolder As String = Path.Combine(sRoot, sName)
        If frmMain.m_AppSettings.IsDuplicateProjectName(Path.Combine(sFolder, sName & ConstantValues.ProjectExtension), -1) OrElse Directory.Exists(sFolder) Then
            MessageBox.Show("A project with the same name already exists. Please enter a different name.", "PicPal")
            txtProjectName.Focus()
            Return
        End If

        m_SelectedProject = New AppProject
        m_SelectedProject.m_Project.ProjectName = sName
        m_SelectedProject.m_Project.ProjectFolder = sRoot
        m_SelectedProject.m_Project.OutputFolder = frmMain.m_AppSettings.m_Settings.DefaultOutputFolder
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

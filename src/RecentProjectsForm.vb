''' <summary>
''' Lets the user pick a project to open, from the recent list or as a .cpr file found elsewhere.
''' On OK, selectedPath holds the project file path.
''' </summary>
Public Class RecentProjectsForm

    ''' <summary>
    ''' This must be set before the form is shown, because Load reads the recent list through it.
    ''' </summary>
    Public frmMain As MainForm
    Public selectedPath As String = ""

    Private Sub RecentProjectsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each link As ProjectLink In frmMain.m_AppSettings.m_Settings.RecentProjects
            lstProjects.Items.Add(New ListViewItem(New String() {link.ProjectName, link.ProjectFilePath}))
        Next
        If lstProjects.Items.Count > 0 Then
            lstProjects.Items(0).Selected = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lstProjects.DoubleClick
        If lstProjects.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select a project.", "PicPal")
            Return
        End If
        selectedPath = lstProjects.SelectedItems(0).SubItems(1).Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim dialog As New OpenFileDialog()
        dialog.Filter = "PicPal Projects (*" & ConstantValues.ProjectExtension & ")|*" & ConstantValues.ProjectExtension
        dialog.Title = "Select Project File"
        If (dialog.ShowDialog = Windows.Forms.DialogResult.OK) Then
            selectedPath = dialog.FileName
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

End Class

' Lets the user edit the application's default options and its list of companies, working directly
' on the settings object held by the MainForm in frmMain. On load, the company list view and
' default-company combo box are filled from the settings, and then every control is set from the
' stored values. Apply copies the control values back into the same settings object before
' closing, while Cancel closes without copying. The company buttons change the Companies list
' straight away, through CompanyInfoForm or by removal, and then rebuild both company controls.
Option Explicit On

Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO
Imports Microsoft.WindowsAPICodePack.Dialogs
Public Class SettingsForm

    ''' <summary>
    ''' Must be assigned before the form is shown, because Load and every handler read the settings
    ''' through it.
    ''' </summary>
    Public frmMain As MainForm

    ''' <summary>
    ''' RefreshCombo runs first so that the combo box already holds the companies when
    ''' RefreshSettings sets its SelectedIndex.
    ''' </summary>
    Private Sub SettingsForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        ' populate the combobox of companies with what's in the companies.xml file
        RefreshCombo()

        ' refresh the settings to the current saved settings
        RefreshSettings()

    End Sub

    ''' <summary>
    ''' Each stored index must lie between -1 and the item count minus one of its combo box, or
    ''' setting SelectedIndex throws.
    ''' </summary>
    Private Sub RefreshSettings()

        comboBox_ReduceImageSize.SelectedIndex = frmMain.m_AppSettings.m_Settings.DefaultImageSize
        chkRename.Checked = frmMain.m_AppSettings.m_Settings.DefaultAutoRename
        chkAddImageSize.Checked = frmMain.m_AppSettings.m_Settings.DefaultAddImageSizetoFileName
        chkCreateZip.Checked = frmMain.m_AppSettings.m_Settings.DefaultCreateZip
        chkPDF.Checked = frmMain.m_AppSettings.m_Settings.DefaultCreatePDF
        cmbNumPics.SelectedIndex = frmMain.m_AppSettings.m_Settings.DefaultPicturesPerPagePDF
        chkAddFileNames.Checked = frmMain.m_AppSettings.m_Settings.DefaultAddFileNamestoPDF
        txtFolderProject.Text = frmMain.m_AppSettings.m_Settings.DefaultFolder
        txtOutputProject.Text = frmMain.m_AppSettings.m_Settings.DefaultOutputFolder
        txtLogFilesFolder.Text = frmMain.m_AppSettings.m_Settings.LogFilePath

        ' An empty or Nothing company name leaves the combo box selection as it is.
        If (Not String.IsNullOrEmpty(frmMain.m_AppSettings.m_Settings.DefaultCompanyName)) Then
            comboBox_CompaniesDefault.SelectedIndex = frmMain.m_AppSettings.GetCompanyIndex(frmMain.m_AppSettings.m_Settings.DefaultCompanyName)
        End If

    End Sub

    ''' <summary>
    ''' Settings change only in memory here; this form does not write anything to disk.
    ''' </summary>
    Private Sub UpdateSettings()

        frmMain.m_AppSettings.m_Settings.DefaultImageSize = comboBox_ReduceImageSize.SelectedIndex
        frmMain.m_AppSettings.m_Settings.DefaultAutoRename = chkRename.Checked
        frmMain.m_AppSettings.m_Settings.DefaultAddImageSizetoFileName = chkAddImageSize.Checked
        frmMain.m_AppSettings.m_Settings.DefaultCreateZip = chkCreateZip.Checked
        frmMain.m_AppSettings.m_Settings.DefaultCreatePDF = chkPDF.Checked
        frmMain.m_AppSettings.m_Settings.DefaultPicturesPerPagePDF = cmbNumPics.SelectedIndex
        frmMain.m_AppSettings.m_Settings.DefaultAddFileNamestoPDF = chkAddFileNames.Checked
        frmMain.m_AppSettings.m_Settings.DefaultFolder = txtFolderProject.Text
        frmMain.m_AppSettings.m_Settings.DefaultOutputFolder = txtOutputProject.Text
        frmMain.m_AppSettings.m_Settings.LogFilePath = txtLogFilesFolder.Text

        ' Combo items were added from Companies in list order, so the selected index is also the
        ' company's list index. For example, index 2 picks Companies.Item(2) and stores its
        ' ShortCode.
        If (comboBox_CompaniesDefault.SelectedIndex >= 0) Then
            Dim cBuff As CompanyInfo = Nothing
            cBuff = frmMain.m_AppSettings.m_Settings.Companies.Item(comboBox_CompaniesDefault.SelectedIndex)
            frmMain.m_AppSettings.m_Settings.DefaultCompanyName = cBuff.ShortCode
        Else
            ' With no selection, the default company is cleared to an empty string.
            frmMain.m_AppSettings.m_Settings.DefaultCompanyName = ""
        End If

    End Sub

    ''' <summary>
    ''' Called after every add, edit or remove, so the Tag positions always match the current
    ''' Companies list.
    ''' </summary>
    Private Sub RefreshCombo()

        ' clear any values in the companies list box
        lstCompanies.Items.Clear()

        ' Declares four slots, 0 to 3, of which only the first three are filled for the list
        ' view's columns.
        Dim strBuff(3) As String
        Dim companyItem As ListViewItem

        'load the list view with company info
        For i As Integer = 0 To frmMain.m_AppSettings.m_Settings.Companies.Count - 1

            ' Put short code, name, and info into string array.
            strBuff(0) = frmMain.m_AppSettings.m_Settings.Companies.Item(i).ShortCode
            strBuff(1) = frmMain.m_AppSettings.m_Settings.Companies.Item(i).CompanyName
            strBuff(2) = frmMain.m_AppSettings.m_Settings.Companies.Item(i).Information

            ' Make a new ListViewItem using the string array and add in the index of the item in the array.
            companyItem = New ListViewItem(strBuff)
            ' Remove and Edit use this position to find the company in Companies. For example, the
            ' third row holds Tag 2.
            companyItem.Tag = i

            ' Add company info to the listview control.
            lstCompanies.Items.Add(companyItem)

        Next

        'load the combobox with company values, if any
        comboBox_CompaniesDefault.Items.Clear()
        comboBox_CompaniesDefault.Items.AddRange(frmMain.m_AppSettings.m_Settings.Companies.ToArray())
        comboBox_CompaniesDefault.SelectedValue = frmMain.m_AppSettings.m_Settings.DefaultCompanyName

    End Sub

    ''' <summary>
    ''' Control changes are discarded because only Apply copies them back into the settings.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnApply_Click(sender As System.Object, e As System.EventArgs) Handles btnApply.Click

        ' update the settings in the app
        UpdateSettings()

        Me.Close()

    End Sub

    ''' <summary>
    ''' CommonOpenFileDialog with IsFolderPicker set returns the chosen folder path in FileName. The
    ''' text box changes only when the dialog ends with Ok.
    ''' </summary>
    Private Sub btnProjectFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnProjectFolder.Click

        Dim fbDlg As New CommonOpenFileDialog
        fbDlg.Title = "Select the default projects folder."
        fbDlg.IsFolderPicker = True

        If (fbDlg.ShowDialog(Me.Handle) = CommonFileDialogResult.Ok) Then
            Me.txtFolderProject.Text = fbDlg.FileName
        End If

    End Sub

    ''' <summary>
    ''' Passes -1 in place of the list index that Edit passes. The list is rebuilt only when the
    ''' dialog returns OK.
    ''' </summary>
    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click

        Dim frmSelect As CompanyInfoForm

        ' Show the Add form as a dialog.
        frmSelect = New CompanyInfoForm(-1)
        frmSelect.frmMain = frmMain
        If frmSelect.ShowDialog = DialogResult.OK Then
            ' fine to refresh now
            RefreshCombo()
        End If

    End Sub

    Private Sub btnRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove.Click

        If lstCompanies.SelectedItems.Count > 0 Then
            ' The first selected row is used, so removal handles one company per click.
            Dim companyToRemove As Integer = Convert.ToInt32(lstCompanies.SelectedItems(0).Tag)
            If companyToRemove >= 0 Then
                ' remove company image on file, if any
                Dim selectedCompany As CompanyInfo = frmMain.m_AppSettings.m_Settings.Companies.Item(companyToRemove)
                ' The image file is deleted only when its path lies under the user's application
                ' data folder, so images stored elsewhere stay on disk. ImageName must not be
                ' Nothing, since its Length is read.
                If (selectedCompany.ImageName.Length > 0 AndAlso selectedCompany.ImageName.StartsWith(Application.UserAppDataPath)) Then
                    ' The file is deleted before the company leaves the list, while the entry
                    ' still holds its path.
                    File.Delete(selectedCompany.ImageName)
                End If
                ' remove company info
                frmMain.m_AppSettings.m_Settings.Companies.RemoveAt(companyToRemove)
                ' fine to refresh now
                RefreshCombo()
            End If
        End If

    End Sub

    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click

        If lstCompanies.SelectedItems.Count > 0 Then
            ' Uses the first selected row's Tag as the company's position in the list, and the
            ' form is opened with that index.
            Dim companyIndex As Integer = Convert.ToInt32(lstCompanies.SelectedItems(0).Tag)
            If companyIndex >= 0 Then
                Dim frmSelect As New CompanyInfoForm(companyIndex)
                frmSelect.frmMain = frmMain
                If frmSelect.ShowDialog = DialogResult.OK Then
                    ' fine to refresh now
                    RefreshCombo()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Remove and Edit read the first selected row, so they are enabled only while at least one row
    ''' is selected.
    ''' </summary>
    Private Sub lstCompanies_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstCompanies.SelectedIndexChanged

        btnRemove.Enabled = lstCompanies.SelectedItems.Count > 0
        btnEdit.Enabled = lstCompanies.SelectedItems.Count > 0

    End Sub

    Private Sub btnOutputFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnOutputFolder.Click

        Dim fbDlg As New CommonOpenFileDialog
        fbDlg.Title = "Select the output folder."
        fbDlg.IsFolderPicker = True

        If (fbDlg.ShowDialog(Me.Handle) = CommonFileDialogResult.Ok) Then
            Me.txtOutputProject.Text = fbDlg.FileName
        End If
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        System.Diagnostics.Process.Start("https://youtu.be/4_ct75Fi2zk")
    End Sub

    ''' <summary>
    ''' This handler serves both Button1 and Button6 and opens the same web page as Button3.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click, Button6.Click
        System.Diagnostics.Process.Start("https://youtu.be/4_ct75Fi2zk")
    End Sub

    ''' <summary>
    ''' Works like the other folder pickers but fills the log files folder box.
    ''' </summary>
    Private Sub btnLogFilesFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnLogFilesFolder.Click
        Dim fbDlg As New CommonOpenFileDialog
        fbDlg.Title = "Select the log files folder."
        fbDlg.IsFolderPicker = True

        If (fbDlg.ShowDialog(Me.Handle) = CommonFileDialogResult.Ok) Then
            Me.txtLogFilesFolder.Text = fbDlg.FileName
        End If
    End Sub
End Class

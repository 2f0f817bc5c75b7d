' Edits one entry in the main form's company list, or adds a new one, through a dialog. The
' constructor takes the entry's index, and any negative value means a new company. Load fills the
' boxes from that entry, the image buttons pick or clear the logo shown in the picture box, and
' Save checks the input, copies the logo into the user's app data folder, then writes the entry
' and closes with OK. frmMain is read by Load for an existing entry and by Save, so it must be set
' before either runs. The shown logo is disposed when it is replaced or removed and when the form
' closes.
Imports System.IO
Public Class CompanyInfoForm
    Public frmMain As MainForm
    Public companyInfoIndex As Integer

    Public Sub New(ByVal company As Object)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Load and Save treat a value of 0 or more as the position of an existing entry and any
        ' negative value as a new company.
        companyInfoIndex = CInt(company)
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub CompanyInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        If companyInfoIndex >= 0 Then
            With frmMain.m_AppSettings.m_Settings.Companies(companyInfoIndex)
                txtCompanyName.Text = .CompanyName
                txtInformation.Text = .Information
                txtShortCode.Text = .ShortCode
                lblImageName.Text = .ImageName
                ' The stored logo is shown only if its path still names an existing file, so a
                ' missing file leaves the picture box empty instead of throwing.
                If lblImageName.Text.Length > 0 AndAlso File.Exists(lblImageName.Text) Then
                    picImage.Image = Image.FromFile(lblImageName.Text)
                End If
            End With
        Else
            ' A new company starts with empty boxes and no logo.
            EmptyBoxes()
        End If
    End Sub

    Private Sub EmptyBoxes()

        txtCompanyName.Text = ""
        txtInformation.Text = ""
        txtShortCode.Text = ""
        lblImageName.Text = ""
        picImage.Image = Nothing
        btnRemoveImage.Enabled = False
    End Sub

    Private Sub btnChooseImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChooseImage.Click
        Dim ofdChoose As New OpenFileDialog
        With ofdChoose
            ' Only .jpeg and .jpg files can be picked as logos.
            .Filter = "JPEG Files (*.jpeg,*.jpg)|*.jpeg;*.jpg;"
            .Title = "Select Logo File"
        End With

        If ofdChoose.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblImageName.Text = ofdChoose.FileName

            ' The previous image is disposed before it is replaced, which releases the file it was
            ' loaded from.
            Dim img As Image = picImage.Image
            If (img IsNot Nothing) Then
                img.Dispose()
            End If

            picImage.Image = Image.FromFile(lblImageName.Text)

            ' lblImageName holds the logo path that Save later reads to decide whether to copy a
            ' logo.
            If lblImageName.Text.Length > 0 Then
                btnRemoveImage.Enabled = True
            Else
                btnRemoveImage.Enabled = False
            End If

        End If
    End Sub

    Private Sub btnRemoveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveImage.Click
        lblImageName.Text = ""
        Dim img As Image = picImage.Image
        If (img IsNot Nothing) Then
            img.Dispose()
        End If
        picImage.Image = Nothing
        ' The label was cleared just above, so this branch always disables the button.
        If lblImageName.Text.Length > 0 Then
            btnRemoveImage.Enabled = True
        Else
            btnRemoveImage.Enabled = False
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If txtShortCode.Text = "" Then
            MessageBox.Show("Please enter Short Name", frmMain.Text)
            txtShortCode.Focus()
            Exit Sub
        End If
        If txtCompanyName.Text = "" Then
            MessageBox.Show("Please enter Company Name", frmMain.Text)
            txtCompanyName.Focus()
            Exit Sub
        End If

        ' Short codes are compared without regard to case and the entry being edited is skipped,
        ' so "abc" clashes with "ABC" at another index. A new company has a negative index, so
        ' every entry is checked.
        For i As Integer = 0 To frmMain.m_AppSettings.m_Settings.Companies.Count - 1
            If companyInfoIndex <> i And txtShortCode.Text.ToUpperInvariant = frmMain.m_AppSettings.m_Settings.Companies(i).ShortCode.ToUpperInvariant Then
                MessageBox.Show("Duplicate short name, please enter a different short name", "PicPal")
                txtShortCode.Focus()
                Exit Sub
            End If
        Next

        ' The logo is copied before anything is changed, so a failed copy keeps the form open and
        ' the company as it was.
        Dim sImageName As String = ""
        ' Any non-empty label path is copied, including a logo that is already stored, so after a
        ' successful save the entry points to a fresh copy.
        If lblImageName.Text.Length > 0 Then
            sImageName = CopyCompanyImage(lblImageName.Text)
            If sImageName = "" Then Exit Sub
        End If

        If companyInfoIndex >= 0 Then
            frmMain.m_AppSettings.m_Settings.Companies(companyInfoIndex).CompanyName = txtCompanyName.Text
            frmMain.m_AppSettings.m_Settings.Companies(companyInfoIndex).Information = txtInformation.Text
            frmMain.m_AppSettings.m_Settings.Companies(companyInfoIndex).ShortCode = txtShortCode.Text

            ' The old logo file is deleted only if it differs from the label path (ignoring case),
            ' still exists and lies under the user app data path, so this never deletes files
            ' outside that folder.
            If frmMain.m_AppSettings.m_Settings.Companies(companyInfoIndex).ImageName.ToUpperInvariant <> lblImageName.Text.ToUpperInvariant And _
                frmMain.m_AppSettings.m_Settings.Companies(companyInfoIndex).ImageName.Length > 0 AndAlso File.Exists(frmMain.m_AppSettings.m_Settings.Companies(companyInfoIndex).ImageName) AndAlso frmMain.m_AppSettings.m_Settings.Companies(companyInfoIndex).ImageName.StartsWith(Application.UserAppDataPath) Then

                File.Delete(frmMain.m_AppSettings.m_Settings.Companies(companyInfoIndex).ImageName)

            End If

            ' An empty sImageName clears the entry's logo.
            frmMain.m_AppSettings.m_Settings.Companies(companyInfoIndex).ImageName = sImageName

        Else

            ' A new company is appended to the end of the list.
            Dim company As New CompanyInfo
            company.CompanyName = txtCompanyName.Text
            company.Information = txtInformation.Text
            company.ShortCode = txtShortCode.Text

            company.ImageName = sImageName

            frmMain.m_AppSettings.m_Settings.Companies.Add(company)

        End If


        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Function CopyCompanyImage(ByVal sSelPath As String) As String
        Try
            Dim sDestPath As String = Application.UserAppDataPath
            ' Logos are stored in an ImageFiles folder under the user app data path, and the
            ' folder is created on first use.
            sDestPath = sDestPath.TrimEnd("\"c)
            sDestPath = Path.Combine(sDestPath, "ImageFiles")

            If Directory.Exists(sDestPath) = False Then
                Directory.CreateDirectory(sDestPath)
            End If

            Dim sFileName As String = IO.Path.GetFileNameWithoutExtension(sSelPath)
            Dim sExt As String = IO.Path.GetExtension(sSelPath)
            ' Ticks keep each copy's name distinct, so acme.jpg is stored as acme_<ticks>.jpg.
            Dim sDate As String = Date.Now.Ticks.ToString
            sDestPath = Path.Combine(sDestPath, sFileName & "_" & sDate & sExt)

            File.Copy(sSelPath, sDestPath)

            Return sDestPath
        Catch ex As Exception
            MessageBox.Show("Failed to copy the logo file. Error:" & ex.Message, "PicPal")
            Return ""
        End Try
    End Function

    Private Sub CompanyInfo_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Image.FromFile keeps the logo file open until the image is disposed.
        Dim img As Image = picImage.Image
        ' The picture box is cleared before the dispose, so it never holds a disposed image.
        picImage.Image = Nothing
        If (img IsNot Nothing) Then
            img.Dispose()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel closes the dialog without touching the settings.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

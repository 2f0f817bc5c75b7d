Imports PICPAL

Public Class SettingsTests

    <Fact>
    Public Sub ApplyKeepsTheDefaultsAndANewProjectTakesThem()
        Dim root As String = App.NewRoot()
        ' One company is added to the settings before the window opens, so the default-company
        ' combo has an entry at index 0.
        Dim form As MainForm = App.Open(root, Sub(s) s.Companies.Add(New CompanyInfo With {.ShortCode = "ACME", .CompanyName = "Acme", .Information = "", .ImageName = ""}))
        ' Answers are taken in the order windows open. The first goes to the settings window, the
        ' second to the new-project dialog that the New button opens afterwards.
        Ui.Answer(Sub(f)
                      Dim settings As SettingsForm = f
                      ' The asserts below expect image size index 2 to appear as chkSize1 checked
                      ' on the new project and to be written as DefaultImageSize 2.
                      settings.comboBox_ReduceImageSize.SelectedIndex = 2
                      settings.chkRename.Checked = True
                      settings.chkCreateZip.Checked = True
                      settings.chkPDF.Checked = True
                      settings.cmbNumPics.SelectedIndex = 4
                      settings.comboBox_CompaniesDefault.SelectedIndex = 0
                      ' Changing the project folder to Claims under the root means the new
                      ' project's .cpr must land in Claims\Defaults.
                      settings.txtFolderProject.Text = Path.Combine(root, "Claims")
                      Ui.Find(Of Button)(settings, "btnApply").PerformClick()
                  End Sub, App.NameProject("Defaults"))
        ' Ui.Click raises the menu item's Click even though its menu is closed.
        Ui.Click(App.MenuItem(form, "settings_StripMenuItem"))
        form.newToolStripButton.PerformClick()

        Assert.True(File.Exists(Path.Combine(root, "Claims", "Defaults", "Defaults.cpr")))
        Assert.True(form.chkSize1.Checked)
        Assert.True(form.chkRename.Checked)
        Assert.True(form.chkCreateZip.Checked)
        Assert.True(form.chkPDF.Checked)
        Assert.Equal(4, form.cmbNumPics.SelectedIndex)
        Assert.Equal("ACME", form.cmbCompanyList.SelectedItem.ToString())
        App.Close(form)
        ' Once the window has closed, the settings file on disk must hold the image size default.
        Assert.Equal(2, Settings.LoadFromFile(App.SettingsFile).DefaultImageSize)
    End Sub

    <Fact>
    Public Sub CompaniesAreAddedEditedAndRemovedWithTheirLogo()
        Dim root As String = App.NewRoot()
        ' Two small JPEGs serve as logos. The "gone" file is deleted partway through so that
        ' copying it fails.
        Dim logo As String = Photos.Make(root, "logo.jpg", 120, 60)
        Dim gone As String = Photos.Make(root, "gone.jpg", 120, 60)
        Dim form As MainForm = App.Open(root)
        ' The list is read once here and checked later. The test therefore expects the settings
        ' window to edit this same list in place rather than replace it.
        Dim companies As List(Of CompanyInfo) = form.m_AppSettings.m_Settings.Companies
        Dim settings As SettingsForm = Nothing
        ' Each PerformClick on Add or Edit returns only after its company window closes. The three
        ' Add clicks therefore use the next three company answers in turn, each logo pick's
        ' file-dialog answer following its company answer, and the Edit click uses the last one.
        Ui.Answer(Sub(f)
                      settings = f
                      settings.TabControl1.SelectedTab = settings.TabPage3
                      Ui.Find(Of Button)(settings, "btnAdd").PerformClick()
                      Ui.Find(Of Button)(settings, "btnAdd").PerformClick()
                      Ui.Find(Of Button)(settings, "btnAdd").PerformClick()
                      ' Item 0 is ACME, which the last company answer renames.
                      Ui.Find(Of ListView)(settings, "lstCompanies").Items(0).Selected = True
                      Ui.Find(Of Button)(settings, "btnEdit").PerformClick()
                      ' Cancel on the settings window still leaves the companies as added and
                      ' edited, as the asserts show.
                      Ui.Find(Of Button)(settings, "btnCancel").PerformClick()
                  End Sub,
                  Sub(f)
                      Dim company As CompanyInfoForm = f
                      company.txtCompanyName.Text = "Acme Adjusters"
                      company.btnSave.PerformClick()
                      ' The short code is filled in only after the empty one has been refused,
                      ' giving the first message.
                      company.txtShortCode.Text = "ACME"
                      company.btnChooseImage.PerformClick()
                      company.btnSave.PerformClick()
                  End Sub, Ui.Pick(logo),
                  Sub(f)
                      Dim company As CompanyInfoForm = f
                      ' "acme" differs from ACME only in case, yet it is refused as a duplicate.
                      company.txtShortCode.Text = "acme"
                      company.txtCompanyName.Text = "Other"
                      company.btnSave.PerformClick()
                      ' A logo that can no longer be copied keeps the form open and adds no company.
                      company.txtShortCode.Text = "OTH"
                      company.btnChooseImage.PerformClick()
                      ' Deleting the picked file before Save makes the logo copy fail.
                      File.Delete(gone)
                      company.btnSave.PerformClick()
                      Ui.Find(Of Button)(company, "btnCancel").PerformClick()
                  End Sub, Ui.Pick(gone),
                  Sub(f)
                      Dim company As CompanyInfoForm = f
                      company.txtShortCode.Text = "PLAIN"
                      company.txtCompanyName.Text = "Plain Adjusters"
                      company.btnSave.PerformClick()
                  End Sub,
                  Sub(f)
                      Dim company As CompanyInfoForm = f
                      company.txtCompanyName.Text = "Acme Claims"
                      company.btnSave.PerformClick()
                  End Sub)
        Ui.Click(App.MenuItem(form, "settings_StripMenuItem"))

        ' Three messages are expected in order: the empty short name, the duplicate, then the
        ' failed copy.
        Assert.Equal({"Please enter Short Name", "Duplicate short name, please enter a different short name"}, Ui.Messages.Take(2))
        Assert.StartsWith("Failed to copy the logo file.", Ui.Messages.Last())
        Assert.Equal(3, Ui.Messages.Count)
        Dim acme As CompanyInfo = companies(0)
        Assert.Equal("Acme Claims", acme.CompanyName)
        ' The logo is copied into ImageFiles under the app data folder rather than kept at its
        ' picked place.
        Assert.StartsWith(Path.Combine(Application.UserAppDataPath, "ImageFiles"), acme.ImageName)
        Assert.True(File.Exists(acme.ImageName))
        ' A company added without a logo is saved with an empty logo name.
        Assert.Equal({"Plain Adjusters", ""}, {companies(1).CompanyName, companies(1).ImageName})
        ' The main window's company combo starts with None and then lists the short codes.
        Assert.Equal({"None", "ACME", "PLAIN"}, form.cmbCompanyList.Items.Cast(Of Object).Select(Function(c) c.ToString()))

        Ui.Answer(Sub(f)
                      settings = f
                      settings.TabControl1.SelectedTab = settings.TabPage3
                      ' Removing item 0 once per company empties the list whatever order it is in.
                      For n As Integer = 1 To companies.Count
                          Ui.Find(Of ListView)(settings, "lstCompanies").Items(0).Selected = True
                          Ui.Find(Of Button)(settings, "btnRemove").PerformClick()
                      Next
                      Ui.Find(Of Button)(settings, "btnCancel").PerformClick()
                  End Sub)
        Ui.Click(App.MenuItem(form, "settings_StripMenuItem"))
        Assert.Empty(companies)
        ' Removing ACME also deletes its copied logo file.
        Assert.False(File.Exists(acme.ImageName))
        Assert.Equal({"None"}, form.cmbCompanyList.Items.Cast(Of Object).Select(Function(c) c.ToString()))
        App.Close(form)
    End Sub

End Class

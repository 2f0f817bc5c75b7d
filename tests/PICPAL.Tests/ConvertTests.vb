Imports ICSharpCode.SharpZipLib.Zip
Imports PdfSharp.Pdf.IO
Imports PICPAL

Public Class ConvertTests

    <Fact>
    Public Sub ImportAddsPhotosInNaturalOrderAndRenamesAClash()
        Dim root As String = App.NewRoot()
        Dim camera As String = Path.Combine(root, "Camera")
        Dim form As MainForm = App.Open(root, newProject:="Import")
        Ui.Answer(Ui.Pick(Photos.Make(camera, "img10.jpg"), Photos.Make(camera, "img2.jpg"), Photos.Make(camera, "img1.jpg")))
        form.btnAddFiles.PerformClick()
        Ui.Answer(Ui.Pick(Path.Combine(camera, "img1.jpg")))
        form.btnAddFiles.PerformClick()

        Dim names = form.dgImages.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value)
        Assert.Equal({"img1", "img2", "img10", "img1_1"}, names)
        Assert.Equal({"img1.jpg", "img2.jpg", "img10.jpg", "img1_1.jpg"}, form.m_CurrentProject.m_Project.FileEntry.Select(Function(f) f.FileName))
        Assert.True(File.Exists(Path.Combine(root, "Projects", "Import", "Files", "img1_1.jpg")))
        Assert.Equal(4, form.numTotalFiles.Value)
        App.Close(form)
    End Sub

    ''' <summary>
    ''' Five photos, resized to 640 x 480 and renamed with the size, captioned, zipped and laid out
    ''' four a page with a company and its logo.
    ''' </summary>
    <Fact>
    Public Sub ConvertWritesResizedRenamedPhotosAZipAndAPdf()
        Dim root As String = App.NewRoot()
        Dim camera As String = Path.Combine(root, "Camera")
        Dim logo As String = Photos.Make(root, "logo.jpg", 200, 100)
        Dim company As New CompanyInfo With {.ShortCode = "ACME", .CompanyName = "Acme Adjusters", .Information = "1 Main St", .ImageName = logo}
        Dim form As MainForm = App.Open(root, Sub(s) s.Companies.Add(company), "Convert")
        Ui.Answer(Ui.Pick(Enumerable.Range(1, 5).Select(Function(i) Photos.Make(camera, "p" & i & ".jpg")).ToArray()))
        form.btnAddFiles.PerformClick()
        For Each row As DataGridViewRow In form.dgImages.Rows
            row.Cells(3).Value = "Hail damage on slope " & row.Index
        Next
        form.chkSize1.Checked = True
        form.chkRename.Checked = True
        form.txtReName.Text = "Claim"
        form.chkAddImageSize.Checked = True
        form.chkCreateZip.Checked = True
        form.chkPDF.Checked = True
        form.cmbNumPics.SelectedIndex = 3
        form.cmbCompanyList.SelectedIndex = 1
        form.txtFirstName.Text = "John"
        form.txtLastName.Text = "Smith"
        form.txtAddress.Text = "12 Oak St"
        form.txtClaimNumber.Text = "C-77"
        Ui.Answer(Ui.CloseWhenDone())
        form.btnConvert.PerformClick()

        Dim target As String = Path.Combine(root, "Output", "Smith, John - 12 Oak St")
        Dim processed As String() = Directory.GetFiles(Path.Combine(target, "Processed")).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n).ToArray()
        Assert.Equal(Enumerable.Range(1, 5).Select(Function(i) "Claim_640x480 (" & i & ").JPG"), processed)
        Using photo As Image = Image.FromFile(Path.Combine(target, "Processed", processed(0)))
            Assert.Equal(New Size(640, 480), photo.Size)
        End Using
        Using zip As New ZipFile(Path.Combine(target, "Smith, John - 12 Oak St.zip"))
            Assert.Equal(processed, zip.Cast(Of ZipEntry).Select(Function(e) e.Name).OrderBy(Function(n) n))
        End Using
        Dim pdf As String = Path.Combine(target, "Smith, John - 12 Oak St.pdf")
        Assert.Equal(2, PdfReader.Open(pdf, PdfDocumentOpenMode.Import).PageCount)
        Assert.Contains("/FontFile2", File.ReadAllText(pdf))
        App.Close(form)
    End Sub

End Class

Imports ICSharpCode.SharpZipLib.Zip
Imports PdfSharp.Pdf.IO
Imports PICPAL

''' <summary>
''' Each test starts from a fresh root made by App.NewRoot, drives MainForm through its buttons, and
''' then checks the grid, the project's FileEntry list and the files written under root.
''' </summary>
Public Class ConvertTests

    <Fact>
    Public Sub ImportAddsPhotosInNaturalOrderAndRenamesAClash()
        Dim root As String = App.NewRoot()
        Dim camera As String = Path.Combine(root, "Camera")
        Dim form As MainForm = App.Open(root, newProject:="Import")
        ' The photos are created in the order img10, IMG2, img1, but natural order compares digit
        ' runs as numbers and ignores case, so the grid should read img1, IMG2, img10 (1 < 2 <
        ' 10), not the plain string order that would put img10 before IMG2.
        Dim picked As String() = {Photos.Make(camera, "img10.jpg", 64, 48), Photos.Make(camera, "IMG2.JPG", 64, 48), Photos.Make(camera, "img1.jpg", 64, 48)}
        File.WriteAllText(Path.Combine(camera, "notes.txt"), "not a picture")
        Dim listed As New List(Of String)
        ' The two answers serve the two clicks below. The final count of four shows that only one
        ' of those clicks adds photos, and the assertion on listed expects the open dialog to have
        ' offered the three pictures but not notes.txt.
        Ui.Answer(Ui.List(camera, listed), Ui.Pick(picked))
        form.btnAddFiles.PerformClick()
        form.btnAddFiles.PerformClick()
        ' img1.jpg is already in the project, so adding it again must not replace it. It is stored
        ' with a _1 suffix instead, both in FileEntry and in the project's Files folder.
        Ui.Answer(Ui.Pick(Path.Combine(camera, "img1.jpg")))
        form.btnAddFiles.PerformClick()

        Assert.Equal({"img1.jpg", "img10.jpg", "IMG2.JPG"}, listed.OrderBy(Function(n) n))
        ' Column 2 holds the photo's name without its extension.
        Dim names = form.dgImages.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value)
        ' The natural-order batch comes first, and the renamed clash is appended after it rather
        ' than sorted in.
        Assert.Equal({"img1", "IMG2", "img10", "img1_1"}, names)
        Assert.Equal({"img1.jpg", "IMG2.JPG", "img10.jpg", "img1_1.jpg"}, form.m_CurrentProject.m_Project.FileEntry.Select(Function(f) f.FileName))
        Assert.All(form.m_CurrentProject.m_Project.FileEntry, Sub(f) Assert.True(f.IsChecked))
        Assert.True(File.Exists(Path.Combine(root, "Projects", "Import", "Files", "img1_1.jpg")))
        Assert.Equal(4, form.numTotalFiles.Value)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub ImportFolderAddsItsPictures()
        Dim root As String = App.NewRoot()
        Dim camera As String = Path.Combine(root, "Camera")
        Photos.Make(camera, "B.JPG", 64, 48)
        ' The files are made in the order B, a, yet the expected order is a.jpg then B.JPG, so the
        ' folder import sorts without regard to case and skips notes.txt.
        Photos.Make(camera, "a.jpg", 64, 48)
        File.WriteAllText(Path.Combine(camera, "notes.txt"), "not a picture")
        Dim form As MainForm = App.Open(root, newProject:="Folder")
        Ui.Answer(Ui.Pick(camera))
        form.btnAddFolder.PerformClick()

        Assert.Equal({"a.jpg", "B.JPG"}, form.m_CurrentProject.m_Project.FileEntry.Select(Function(f) f.FileName))
        ' The count is read back from the .cpr on disk, which shows that a folder import saves the
        ' project at once.
        Assert.Equal(2, Project.LoadFromFile(Path.Combine(root, "Projects", "Folder", "Folder.cpr")).FileEntry.Count)

        ' Cancel on the thumbnail window stops its pass, so the later photos get no thumbnail.
        Dim burst As String = Path.Combine(root, "Burst")
        For i As Integer = 1 To 30
            Photos.Make(burst, "b" & i & ".jpg", 64, 48)
        Next
        ' The handler is declared as Nothing first so that the lambda can refer to itself and
        ' detach on its first successful run, clicking Cancel only once.
        Dim cancel As EventHandler = Nothing
        cancel = Sub()
                     Dim thumbnails As CreateThumbnailsform = Application.OpenForms.OfType(Of CreateThumbnailsform)().FirstOrDefault()
                     If thumbnails Is Nothing Then Return
                     RemoveHandler Application.Idle, cancel
                     thumbnails.btnCancel.PerformClick()
                 End Sub
        AddHandler Application.Idle, cancel
        Ui.Answer(Ui.Pick(burst))
        form.btnAddFolder.PerformClick()
        ' This removal covers the case where the thumbnail window never appeared and the handler
        ' is still attached.
        RemoveHandler Application.Idle, cancel
        ' Cancel stops only the thumbnail pass: all 30 new rows are still added to the 2 already
        ' there, making 32.
        Assert.Equal(32, form.dgImages.Rows.Count)
        ' The range allows for how far the pass got before Cancel landed, but with an upper bound
        ' of 20 at least 12 of the 32 rows must be left without a thumbnail in column 1.
        Assert.InRange(form.dgImages.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(1).Value IsNot Nothing), 0, 20)
        App.Close(form)
    End Sub

    ''' <summary>
    ''' Imports five 1600 x 1200 photos with descriptions into a new project for John Smith of 12 Oak St,
    ''' lets setUp choose the options and converts them. Returns the target folder.
    ''' </summary>
    Private Function Convert(root As String, setUp As Action(Of MainForm), Optional company As CompanyInfo = Nothing) As String
        ' The company is added to the settings only when one is given, so the other callers run
        ' with the stock company list.
        Dim form As MainForm = App.Open(root, Sub(s) If company IsNot Nothing Then s.Companies.Add(company), "Convert")
        Ui.Answer(Ui.Pick(Enumerable.Range(1, 5).Select(Function(i) Photos.Make(Path.Combine(root, "Camera"), "p" & i & ".jpg")).ToArray()))
        form.btnAddFiles.PerformClick()
        ' Column 3 is the description; the row index makes each of the five texts different.
        For Each row As DataGridViewRow In form.dgImages.Rows
            row.Cells(3).Value = "Hail damage on slope " & row.Index
        Next
        form.txtFirstName.Text = "John"
        form.txtLastName.Text = "Smith"
        form.txtAddress.Text = "12 Oak St"
        ' setUp runs after the names and descriptions are entered, so it can change options that
        ' depend on them, such as renaming, which locks the name column.
        setUp(form)
        Ui.Answer(Ui.CloseWhenDone())
        form.btnConvert.PerformClick()
        App.Close(form)
        ' When the client's folder already exists, the new "(1)" folder shares its prefix and is
        ' longer, so Max picks it; with a single folder it is simply that one.
        Return Directory.GetDirectories(Path.Combine(root, "Output")).Max()
    End Function

    <Fact>
    Public Sub ConvertResizesAndRenamesWithTheSize()
        Dim target As String = Convert(App.NewRoot(), Sub(form)
                                           ' The first size option produces 640 x 480 output, as
                                           ' the assertions on the image size below show.
                                           form.chkSize1.Checked = True
                                           form.chkRename.Checked = True
                                           Assert.True(form.dgImages.Rows(0).Cells(2).ReadOnly)
                                           form.txtReName.Text = "Claim"
                                           form.chkAddImageSize.Checked = True
                                       End Sub)

        Dim processed As String() = Directory.GetFiles(Path.Combine(target, "Processed")).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n).ToArray()
        ' Renamed files take the base name, an underscore, the size, and a counter starting at 1
        ' in parentheses, with the extension in upper case.
        Assert.Equal(Enumerable.Range(1, 5).Select(Function(i) "Claim_640x480 (" & i & ").JPG"), processed)
        Using photo As Image = Image.FromFile(Path.Combine(target, "Processed", processed(0)))
            Assert.Equal(New Size(640, 480), photo.Size)
        End Using
        ' With no zip or PDF option chosen, the target folder holds only the Processed folder.
        Assert.Equal({"Processed"}, Directory.GetFileSystemEntries(target).Select(AddressOf Path.GetFileName))
    End Sub

    ''' <summary>
    ''' The client's folder is taken already, so the output goes to the next free name.
    ''' </summary>
    <Fact>
    Public Sub ConvertZipsTheProcessedPhotosInAFreeFolder()
        Dim root As String = App.NewRoot()
        Directory.CreateDirectory(Path.Combine(root, "Output", "Smith, John - 12 Oak St"))
        Dim target As String = Convert(root, Sub(form) form.chkCreateZip.Checked = True)

        Assert.Equal("Smith, John - 12 Oak St(1)", Path.GetFileName(target))
        Using zip As New ZipFile(Path.Combine(target, "Smith, John - 12 Oak St(1).zip"))
            ' Without renaming, the zipped photos keep their own names, but the extension is still
            ' written in upper case.
            Assert.Equal({"p1.JPG", "p2.JPG", "p3.JPG", "p4.JPG", "p5.JPG"}, zip.Cast(Of ZipEntry).Select(Function(e) e.Name).OrderBy(Function(n) n))
        End Using
    End Sub

    <Fact>
    Public Sub ConvertWritesAPdfFourPhotosAPageWithTheCompany()
        Dim root As String = App.NewRoot()
        Dim logo As String = Photos.Make(root, "logo.jpg", 200, 100)
        Dim company As New CompanyInfo With {.ShortCode = "ACME", .CompanyName = "Acme Adjusters", .Information = "1 Main St", .ImageName = logo}
        Dim target As String = Convert(root, Sub(form)
                                           form.chkPDF.Checked = True
                                           ' Index 3 puts four photos on a page, so five photos
                                           ' need two pages: 4 on the first and 1 on the second.
                                           form.cmbNumPics.SelectedIndex = 3
                                           form.cmbCompanyList.SelectedIndex = 1
                                           form.txtClaimNumber.Text = "C-77"
                                       End Sub, company)

        Dim pdf As String = Path.Combine(target, "Smith, John - 12 Oak St.pdf")
        Assert.Equal(2, PdfReader.Open(pdf, PdfDocumentOpenMode.Import).PageCount)
        Dim text As String = File.ReadAllText(pdf)
        ' /FontFile2 appears only when a TrueType font is embedded in the PDF.
        Assert.Contains("/FontFile2", text)
        ' The five photos and the logo, which PDFsharp keeps once for both pages.
        Assert.Equal(6, System.Text.RegularExpressions.Regex.Matches(text, "/Subtype\s*/Image").Count)
    End Sub

End Class

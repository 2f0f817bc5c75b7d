Imports PICPAL

''' <summary>
''' These tests cover the photo-separation window, the help links, the about box, the licence check
''' and opening folders. Several of them change process-wide state, such as PATH and the working
''' folder, which is workable because the assembly turns off parallel test runs.
''' </summary>
Public Class OtherTests

    ''' <summary>
    ''' Opens Separate Photos by Date/Time from the main form and picks the camera folder. Once the
    ''' scan has counted the photos, each run in turn picks its destination and clicks Start twice;
    ''' the next waits for it to end. Returns what the scan showed.
    ''' </summary>
    Private Function Separate(form As MainForm, camera As String, ParamArray runs As (Destination As String, Move As Boolean)()) As String
        ' run is declared as Nothing first so that the lambda can call itself for the next run.
        Dim scanned As String = Nothing
        Dim import As ImportForm = Nothing
        Dim run As Action(Of Integer) = Nothing
        run = Sub(i)
                  ' After the last run, Cancel closes the window and lets the click that opened it
                  ' return.
                  If i = runs.Length Then
                      import.btnCancel.PerformClick()
                      Return
                  End If
                  import.TabControl1.SelectedIndex = 0
                  ' Browse takes the next destination from the picks queued after this handler.
                  import.btnBrowse.PerformClick()
                  import.rdMove.Checked = runs(i).Move
                  import.btnScan.PerformClick()
                  import.btnScan.PerformClick()
                  ' While a run is working, the Cancel button reads Cancel. The next run starts
                  ' only once it reads Close.
                  Assert.Equal("Cancel", import.btnCancel.Text)
                  Ui.WaitThen(Function() import.btnCancel.Text = "Close", Sub() run(i + 1))
              End Sub
        ' The first answer is given the separation window itself. The pick of the camera folder
        ' answers its import-folder click, which starts the scan.
        Ui.Answer(Sub(f)
                      import = f
                      import.btnImportFolder.PerformClick()
                      import.numMinutes.Value = 60
                      ' The scan button is enabled again only when the scan has finished, so the
                      ' label then holds its final count.
                      Ui.WaitThen(Function() import.btnScan.Enabled,
                                  Sub()
                                      scanned = import.lblScan.Text
                                      run(0)
                                  End Sub)
                  End Sub, Ui.Pick(camera))
        Ui.Answer(runs.Select(Function(r) Ui.Pick(r.Destination)).ToArray())
        ' The whole chain above runs from inside this click, so scanned has been set by the time
        ' it returns.
        form.btnManagePhotos.PerformClick()
        Return scanned
    End Function

    <Fact>
    Public Sub SeparatePhotosGroupsTwoBurstsIntoDatedFolders()
        Dim root As String = App.NewRoot()
        Dim camera As String = Path.Combine(root, "Camera")
        ' The times are 40 minutes apart and then 2 hours 20 minutes apart. With the 60-minute gap
        ' set above, the first two photos fall into one group and the third starts another.
        Dim taken As Date() = {#5/1/2026 10:00:00 AM#, #5/1/2026 10:40:00 AM#, #5/1/2026 1:00:00 PM#}
        For i As Integer = 0 To 2
            ' The file's last write time stands in for when the photo was taken, and the
            ' upper-case .JPG checks that extension case does not matter.
            File.SetLastWriteTime(Photos.Make(camera, "c" & i & If(i = 2, ".JPG", ".jpg"), 64, 48), taken(i))
        Next
        Dim form As MainForm = App.Open(root)

        Dim copied As String = Path.Combine(root, "Copied")
        Dim again As String = Path.Combine(root, "Again")
        Assert.Equal("Scan complete - 3 images found.", Separate(form, camera, (copied, False), (again, False)))
        Dim dated As String = Directory.GetDirectories(copied).Single()
        Assert.Matches("^\d{4}-\d\d-\d\d-\d\d-\d\d-\d\d$", Path.GetFileName(dated))
        ' The folders are numbered in the order the folder lists its files, which the file system decides.
        Dim groups = Directory.GetDirectories(dated).Select(Function(d) String.Join(" ", Directory.GetFiles(d).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n)))
        Assert.Equal({"c0.jpg c1.jpg", "c2.JPG"}, groups.OrderBy(Function(g) g))
        Assert.Equal({"1", "2"}, Directory.GetDirectories(dated).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
        ' Copy runs leave the camera folder untouched, so a second copy run to Again finds all 3
        ' photos once more.
        Assert.Equal(3, Directory.GetFiles(camera).Length)
        Assert.Equal(3, Directory.GetFiles(again, "*", SearchOption.AllDirectories).Length)

        Dim moved As String = Path.Combine(root, "Moved")
        Separate(form, camera, (moved, True))
        ' A move run empties the camera folder, and all 3 photos end up under the destination.
        Assert.Empty(Directory.GetFiles(camera))
        Assert.Equal(3, Directory.GetFiles(moved, "*", SearchOption.AllDirectories).Length)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub SeparatePhotosStartWithoutADestinationAsksForIt()
        Dim root As String = App.NewRoot()
        Dim camera As String = Path.GetDirectoryName(Photos.Make(Path.Combine(root, "Camera"), "c.jpg", 64, 48))
        Dim form As MainForm = App.Open(root)
        Ui.Answer(Sub(f)
                      Dim import As ImportForm = f
                      import.btnImportFolder.PerformClick()
                      Ui.WaitThen(Function() import.btnScan.Enabled,
                                  Sub()
                                      import.btnScan.PerformClick()
                                      ' Starting without a destination only shows the request for
                                      ' one, and no file is moved.
                                      import.Button2.PerformClick()
                                  End Sub)
                  End Sub, Ui.Pick(camera))
        form.btnManagePhotos.PerformClick()

        Assert.Equal({"Please select Target folder."}, Ui.Messages)
        Assert.Equal({"c.jpg"}, Directory.GetFiles(camera).Select(AddressOf Path.GetFileName))
        App.Close(form)
    End Sub

    <Fact>
    Public Sub HelpButtonsOpenTheirVideosAndTheBannerTheDonation()
        Dim donate As String = "https://www.paypal.com/cgi-bin/webscr?cmd=_donations&business=donate%40sample-vendor%2eexample&lc=US&item_name=Jane%20Sample&currency_code=USD&bn=PP-DonationsBF%3abtn_donateCC_LG%2egif%3aNonHosted"
        ' Stub programs are set up for the two videos and the donation page; each opening appends
        ' its target to the returned log.
        Dim log As String = Launcher.Watch("https://youtu.be/4_ct75Fi2zk", "https://youtu.be/97-AF5okStw", donate)
        Dim form As MainForm = App.Open(App.NewRoot())
        ' These eight controls together account for seven openings of one video and one of the
        ' other; the banner click below makes the ninth.
        For Each help As Object In {form.Button1, form.Button3, form.Button4, form.Button5, form.Button7, form.Button8, App.MenuItem(form, "userguideMenuItem"), form.Button6}
            Ui.Click(help)
        Next
        Ui.Raise(form.PictureBox1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))

        ' The wait is for all nine entries, up to the five-second limit, because each stub runs as
        ' a separate process.
        Dim opened As String() = Launcher.Opened(log, 9)
        Assert.Equal(7, opened.Count(Function(t) t = "https://youtu.be/4_ct75Fi2zk"))
        Assert.Equal(1, opened.Count(Function(t) t = "https://youtu.be/97-AF5okStw"))
        Assert.Equal(1, opened.Count(Function(t) t = donate))
        App.Close(form)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameVersionAndCompany()
        Dim form As MainForm = App.Open(App.NewRoot())
        Dim shown As String() = Nothing
        Ui.Answer(Sub(f)
                      Dim about As PicPalAboutBox = f
                      shown = {about.Text, about.LabelProductName.Text, about.LabelVersion.Text, about.LabelCompanyName.Text}
                      about.OKButton.PerformClick()
                  End Sub)
        Ui.Click(App.MenuItem(form, "aboutToolStripMenuItem"))
        ' The version shown is the program's assembly version.
        Assert.Equal({"About PicPal", "PicPal", "Version 1.0.0.0", "PicPal"}, shown)
        App.Close(form)
    End Sub

    <Fact>
    Public Sub RegisterNowRunsTheLicenceCheck()
        Dim form As MainForm = App.Open(App.NewRoot())
        Ui.Click(App.MenuItem(form, "registertoolstripMenuItem"))
        ' The licence service cannot be reached here, so the check ends with this message.
        Assert.Equal({"PicPal could not verify its licence: the licence service is not available."}, Ui.Messages)
        App.Close(form)
    End Sub

    ''' <summary>
    ''' The projects are kept in the working folder and the output folder is given relative to it, so
    ''' that the programs Mono looks for on PATH carry their names.
    ''' </summary>
    <Fact>
    Public Sub OpenFolderOpensTheProjectAndTheOutputFolder()
        Dim root As String = App.NewRoot()
        Dim log As String = Launcher.Watch("Folders", "PhotosOut")
        Directory.CreateDirectory(Path.Combine(root, "PhotosOut"))
        Dim current As String = Environment.CurrentDirectory
        ' The working folder is changed for the whole process, so it is restored in Finally even
        ' if an assertion fails.
        Environment.CurrentDirectory = root
        Try
            Dim form As MainForm = App.Open(root, Sub(s) s.DefaultFolder = "", "Folders")
            Ui.Click(App.MenuItem(form, "openfoldermenuitem"))
            form.txtOutputFolder.Text = "PhotosOut"
            form.btnOpenFolder.PerformClick()
            ' The two launches finish in no fixed order, so both lists are sorted before
            ' comparing.
            Assert.Equal({"Folders", "PhotosOut"}, Launcher.Opened(log, 2).OrderBy(Function(t) t))
            App.Close(form)
        Finally
            Environment.CurrentDirectory = current
        End Try
    End Sub

End Class

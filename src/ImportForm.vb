''' <summary>
''' Imports image files from a chosen source folder into a new timestamped folder under a target
''' folder, moving or copying each file and sorting files into numbered subfolders by last-write
''' time. Picking a source folder starts BackgroundWorker2, which counts matching files for a status
''' label. The scan button checks both paths, copies the form's inputs into fields and starts
''' BackgroundWorker1, which does the transfer. That worker reads those fields and the cancel flag,
''' and sends text and progress back through UpdateLog and ReportProgress so that controls change on
''' the UI thread.
''' </summary>
Public Class ImportForm

    Private s_SourcePath As String
    Private s_TargetPath As String
    Private b_MoveFiles As Boolean
    ''' <summary>
    ''' Grouping window in minutes; 0 puts every file in subfolder 1. The constructor default is
    ''' replaced from numMinutes on each run.
    ''' </summary>
    Private n_NoOfMinutes As Integer
    Private n_TotalFiles As Integer
    ''' <summary>
    ''' Set by btnCancel_Click and checked by the worker before each file, so the file being handled
    ''' still finishes.
    ''' </summary>
    Private m_bCancelled As Boolean
    Private m_cOptions As ConvertOptions

    Private frmMain As MainForm

    ''' <summary>
    ''' The main form reference supplies the log file path used when a transfer fails.
    ''' </summary>
    Public Sub New(ByVal frm As MainForm)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        frmMain = frm
        b_MoveFiles = True
        n_NoOfMinutes = 60
        n_TotalFiles = 0
    End Sub

    Private Sub ImportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ImportForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    ''' <summary>
    ''' Quoted hyphens are literal, so the culture's date separator never appears, and HH gives a
    ''' 24-hour clock. Two runs in the same second get the same name, and CreateDirectory accepts an
    ''' existing folder, so they would share it.
    ''' </summary>
    Private Function GetFolderName() As String
        Dim dt As Date = Date.Now
        Dim sDateTime As String = dt.ToString("yyyy'-'MM'-'dd'-'HH'-'mm'-'ss")
        Return sDateTime
    End Function

    ''' <summary>
    ''' Runs on the worker thread and touches no controls directly; all UI output goes through
    ''' UpdateLog or ReportProgress.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)

        Dim sLog As String
        Dim sProgressMsg As String

        Dim FileLoc As String

        If b_MoveFiles Then
            sLog = "Move File(s) ---" & vbCrLf
            sProgressMsg = "Moving files"
        Else
            sLog = "Copy File(s) ---" & vbCrLf
            sProgressMsg = "Copying files"
        End If
  
        Try

            Dim sNewDestFolder As String

            ' Trimming and then appending gives exactly one trailing backslash whether or not the
            ' user typed one.
            sNewDestFolder = s_TargetPath.TrimEnd("\"c) & "\"

            sNewDestFolder = sNewDestFolder & GetFolderName() & "\"

            IO.Directory.CreateDirectory(sNewDestFolder)
          
            sLog = sLog & "From: " & s_SourcePath & vbCrLf
            sLog = sLog & "To: " & sNewDestFolder & vbCrLf
            sLog = sLog & "---" & vbCrLf

            ' This rewrites the field itself, so later code and later runs see the normalized
            ' path.
            s_SourcePath = s_SourcePath.TrimEnd("\"c)
            s_SourcePath = s_SourcePath & "\"

            UpdateLog(sLog, sProgressMsg)

            ' find all .jpg files in the folder
            Dim sResult() As String = MainForm.MultipleFileFilter(s_SourcePath)

            ' Used as the progress divisor; when it is zero the loop body never runs, so no
            ' division happens.
            Dim total_files As Integer = sResult.Count

            ' Maps the write time of the first file in each group to that group's subfolder
            ' number.
            Dim dicDirDateGroup As New Dictionary(Of DateTime, Integer)
            Dim sFileName As String

            ' lets try and report progress
            worker.ReportProgress(0)

            Dim directoryCount As Integer = 1

            ' The counter is 1-based, so progress after file i is i*100/total. For 3 of 8 that is
            ' 37.5, which CInt rounds to 38.
            For iCount As Integer = 1 To sResult.Length

                If (m_bCancelled = True) Then
                    Exit For
                End If

                FileLoc = sResult(iCount - 1)

                Dim fi As IO.FileInfo = New System.IO.FileInfo(FileLoc)

                sFileName = fi.Name

                Dim dtDateTime As Date = fi.LastWriteTime

                Dim iDirVal As Integer = -1

                If n_NoOfMinutes = 0 Then

                    ' Store in same directory
                    iDirVal = 1

                Else

                    Dim dtKey As DateTime = Nothing

                    ' A file joins the first group whose anchor time is within the window. With a
                    ' 60-minute window and an anchor at 10:00, a file at 10:45 joins group 1. A
                    ' file at 11:05 starts group 2, and a later 11:50 file then joins group 2.
                    ' Results depend on the order the filter returns files. Rounding matters: 59.6
                    ' minutes becomes 60, which is not below 60.
                    For Each dtKey In dicDirDateGroup.Keys
                        Dim ts As TimeSpan = dtKey.Subtract(dtDateTime)
                        Dim minutesDiff As Integer = CInt(Math.Abs(ts.TotalMinutes))

                        If minutesDiff < n_NoOfMinutes Then
                            ' Store in new sub directory
                            iDirVal = dicDirDateGroup.Item(dtKey)
                            Exit For

                        End If
                    Next

                    ' No group matched, so the next number is used and this file's time becomes
                    ' its anchor.
                    If (iDirVal = -1) Then
                        iDirVal = directoryCount
                        directoryCount += 1
                        dicDirDateGroup.Add(dtDateTime, iDirVal)
                    End If

                End If

                ' Path is run folder, group number, then the original file name.
                Dim sTargetFile As String = sNewDestFolder & iDirVal.ToString & "\" & sFileName

                ' An existing target is skipped, so the source file stays put, yet it is still
                ' logged and counted below.
                If (System.IO.File.Exists(sTargetFile) = False) Then
                    ' Subfolders are created only when a file first lands in them.
                    If (System.IO.Directory.Exists(sNewDestFolder & iDirVal.ToString) = False) Then
                        System.IO.Directory.CreateDirectory(sNewDestFolder & iDirVal.ToString)
                    End If

                    If b_MoveFiles Then
                        fi.MoveTo(sTargetFile)
                    Else
                        fi.CopyTo(sTargetFile)
                    End If
                End If

                UpdateLog(sTargetFile & vbCrLf, sProgressMsg)

                worker.ReportProgress(CInt((iCount * 100) / total_files))

            Next

            ' The finishing message is skipped on cancel, but RunWorkerCompleted still fires.
            If m_bCancelled Then
                UpdateLog("Cancelled by user", "Cancelled")
                Exit Sub
            End If

            If b_MoveFiles Then
                UpdateLog("Finished Moving file(s).", "All done")
            Else
                UpdateLog("Finished Copying file(s).", "All done")
            End If

        Catch ex As Exception
            ' Any exception stops the remaining files, and files already moved stay moved. The
            ' label still reads "All done", and the message goes to the log file path from the
            ' main form's settings.
            If b_MoveFiles Then
                UpdateLog("Failed to Move file(s).", "All done")
                LoggingHandler.LogError("Failed to Move file(s) in Separate by Date/Time, Error: " & ex.Message, frmMain.m_AppSettings.m_Settings.LogFilePath)
            Else
                UpdateLog("Failed to Copy file(s).", "All done")
                LoggingHandler.LogError("Failed to Copy file(s) in Separate by Date/Time, Error: " & ex.Message, frmMain.m_AppSettings.m_Settings.LogFilePath)
            End If


        End Try
    End Sub

    Public Delegate Sub UpdateLogDelegate(ByVal sLog As String, ByVal sprogressMsg As String)
    ''' <summary>
    ''' From the worker thread, Invoke runs this call on the UI thread and waits for it, so log
    ''' lines appear in call order. An empty progress message leaves the label as it was.
    ''' </summary>
    Private Sub UpdateLog(ByVal sLog As String, ByVal sProgressMsg As String)
        If InvokeRequired = True Then
            Dim d As New UpdateLogDelegate(AddressOf UpdateLog)
            Me.Invoke(d, New Object() {sLog, sProgressMsg})
        Else
            If sProgressMsg.Length > 0 Then lblProgress.Text = sProgressMsg
            txtLog.Text = txtLog.Text & sLog
        End If


    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' Values above 100 are ignored rather than given to the progress bar.
        If e.ProgressPercentage <= 100 Then
            prgProgress.Value = e.ProgressPercentage
        End If

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' The next click on this button closes the form.
        btnCancel.Text = "Close"
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' The button's text serves as the run state: it reads "Cancel" only while an import runs.
        If btnCancel.Text = "Cancel" Then
            m_bCancelled = True
            btnCancel.Text = "Close"
        Else
            Me.Close()
        End If

    End Sub


    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim fBrowse As New Microsoft.WindowsAPICodePack.Dialogs.CommonOpenFileDialog
        fBrowse.Title = "Select the destination folder."

        fBrowse.IsFolderPicker = True

        If fBrowse.ShowDialog(Me.Handle) = Microsoft.WindowsAPICodePack.Dialogs.CommonFileDialogResult.Ok Then
            txtFolder.Text = fBrowse.FileName
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Despite its name, this button starts the import, not the scan.
    ''' </summary>
    Private Sub btnScan_Click(sender As Object, e As EventArgs) Handles btnScan.Click
        ' A click while an import runs is ignored.
        If BackgroundWorker1.IsBusy Then Exit Sub
        If txtFolderImport.Text = "" Then

            MessageBox.Show("Please select Import Pictures folder.", "PicPal")
            txtFolderImport.Focus()
            Exit Sub
        End If


        If txtFolder.Text = "" Then

            MessageBox.Show("Please select Target folder.", "PicPal")
            txtFolder.Focus()
            Exit Sub
        End If

        ' store the selected values and filters
        prgProgress.Value = 0

        ' reset the cancel status
        m_bCancelled = False
        btnCancel.Text = "Cancel"

        ' The inputs are copied into fields before the worker starts so that it never reads
        ' controls from its own thread.
        Me.s_SourcePath = txtFolderImport.Text
        Me.s_TargetPath = txtFolder.Text
        Me.b_MoveFiles = rdMove.Checked
        ' Convert.ToInt32 rounds the decimal value to the nearest whole number.
        Me.n_NoOfMinutes = Convert.ToInt32(numMinutes.Value)

        ' Update the tab page
        Me.TabControl1.SelectedTab = TabPage2

        ' start the backgroundworker
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Each comma-separated pattern is searched in the top folder only, and results are joined, so
    ''' a file matching two patterns appears twice. With no matches, ReDim to -1 gives an empty
    ''' array.
    ''' </summary>
    Private Function MultipleFileInfoFilter(ByVal dir As String) As IO.FileInfo()
        Dim str As String = ConstantValues.ValidExtensions
        Dim sFilters As String() = str.Split(","c)
        Dim al As New ArrayList
        Dim di As New IO.DirectoryInfo(dir)

        For Each sFilter As String In sFilters
            al.AddRange(di.GetFiles(sFilter))
        Next

        Dim returnarray() As IO.FileInfo
        ReDim returnarray(al.Count - 1)
        For h As Integer = 0 To al.Count - 1
            returnarray(h) = CType(al(h), IO.FileInfo)
        Next

        Return returnarray
    End Function

    ''' <summary>
    ''' Reads the source path that btnImportFolder_Click sets just before starting this worker.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        If s_SourcePath.Length > 0 Then
            Dim sResult() As String = MainForm.MultipleFileFilter(s_SourcePath)
            n_TotalFiles = sResult.Count
        End If

    End Sub

    ''' <summary>
    ''' Re-enables btnScan once the count is known.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        lblScan.Text = "Scan complete - " & n_TotalFiles.ToString() & " images found."
        btnScan.Enabled = True
    End Sub

    Private Sub btnImportFolder_Click(sender As Object, e As EventArgs) Handles btnImportFolder.Click
        Dim fBrowse As New Microsoft.WindowsAPICodePack.Dialogs.CommonOpenFileDialog
        fBrowse.Title = "Select the camera folder containing pictures."

        fBrowse.IsFolderPicker = True

        If fBrowse.ShowDialog(Me.Handle) = Microsoft.WindowsAPICodePack.Dialogs.CommonFileDialogResult.Ok Then
            txtFolderImport.Text = fBrowse.FileName
            s_SourcePath = fBrowse.FileName
            ' RunWorkerAsync throws if a previous scan is still running.
            BackgroundWorker2.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Opens a fixed web address through the shell's default handler.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        System.Diagnostics.Process.Start("https://youtu.be/97-AF5okStw")
    End Sub
End Class

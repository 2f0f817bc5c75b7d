' Resizes a chosen set of pictures into a "Processed" folder on a background thread, showing
' progress in a modal dialog. It can then pack the results into a ZIP archive and lay them out in
' a paginated PDF with a company header and client details. SetDetails stores the file list and
' options and shows the dialog. The Shown event starts the worker, and DoWork either follows that
' list or hands over to SpecialHandling, which walks subfolders and makes one ZIP per folder. Log
' text and progress reach the controls through UpdateLog and ReportProgress. The Cancel button
' sets m_bCancelled, and each loop reads it between files.
Imports System.Math
Imports System
Imports System.Drawing
Imports System.IO
Imports System.Drawing.Imaging
Imports ICSharpCode
Imports System.Text
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp

Public Class ConvertForm

    'Picture sizing and positional constants
    Private Const n_HorizontalGap As Integer = 80
    ''' <summary>
    ''' Serves as the vertical gap between PDF image rows, as the left margin of the first image
    ''' column, and in SpecialHandling as the progress share set aside for zipping.
    ''' </summary>
    Private Const n_VerticalGap As Integer = 40
    ''' <summary>
    ''' Top offset in points where the first PDF image row starts, below the header band that ends
    ''' with the rule at 95 points.
    ''' </summary>
    Private Const n_ImageStartPos As Integer = 140
    ''' <summary>
    ''' Set by SetDetails. Each item's sSourceFileName is joined to the source folder and its
    ''' sTargetFileName to the "Processed" folder.
    ''' </summary>
    Dim lst_ListofItems As List(Of FileDetail)
    ''' <summary>
    ''' Written by the Cancel button on the UI thread and read by the worker between files, so a
    ''' cancel takes effect only after the current file, entry or page finishes. Shown resets it
    ''' before each run.
    ''' </summary>
    Dim m_bCancelled As Boolean
    Dim m_cOptions As ConvertOptions
    ''' <summary>
    ''' When True, DoWork ignores lst_ListofItems and processes every qualifying subfolder of the
    ''' source folder instead.
    ''' </summary>
    Public bSpecialHandling As Boolean = False
    ''' <summary>
    ''' Every error handler reads the log file path through this reference, so it must be assigned
    ''' before the dialog is shown.
    ''' </summary>
    Public frmMain As MainForm = Nothing
    ' Make delegate that has same params as the original method
    Public Delegate Sub UpdateLogDelegate(ByVal sLog As String, ByVal sProgressMsg As String)
    ''' <summary>
    ''' Stores the inputs before ShowDialog so they are in place when Shown starts the worker.
    ''' ShowDialog blocks the caller until the dialog closes, which covers the whole run and the
    ''' time the user spends reading the log.
    ''' </summary>
    Sub SetDetails(ByVal lItems As List(Of FileDetail), ByVal cOptions As ConvertOptions)
        lst_ListofItems = lItems
        m_cOptions = cOptions
        Me.ShowDialog()
    End Sub

    Private Sub ConvertForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Starting the worker in Shown rather than Load lets the dialog appear first, so progress and
    ''' log updates have visible controls to land on.
    ''' </summary>
    Private Sub ConvertForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        prgProgress.Value = 0
        m_bCancelled = False
        ' Start the asynchronous operation.
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Returns the full paths of the immediate subfolders only, with no recursion. A folder with no
    ''' subfolders gives an empty array, because declaring upper bound -1 makes a zero-length array.
    ''' </summary>
    Private Function FindSubFolders(ByVal dir As String) As String()
        Dim arr As New ArrayList

        Dim diTemp As New IO.DirectoryInfo(dir)
        arr.AddRange(diTemp.GetDirectories)

        Dim sfolders(arr.Count - 1) As String
        For i As Integer = 0 To arr.Count - 1
            sfolders(i) = arr(i).FullName
        Next
        Return sfolders
    End Function

    'Check file extensions
    Private Function MultipleFileFilter(ByVal dir As String) As String()
        ' The comma-separated list in ValidExtensions is used piece by piece as GetFiles search
        ' patterns on the top folder only. Results are grouped by pattern in list order, and each
        ' path comes back in full.
        Dim types As String = ConstantValues.ValidExtensions
        Dim ArrFilters As String() = types.Split(New [Char]() {","c})
        Dim arr As New ArrayList

        Dim diTemp As New IO.DirectoryInfo(dir)
        For Each filter As String In ArrFilters
            arr.AddRange(diTemp.GetFiles(filter))
        Next

        Dim sfiles(arr.Count - 1) As String
        For i As Integer = 0 To arr.Count - 1
            sfiles(i) = arr(i).FullName
        Next
        Return sfiles

    End Function

    ''' <summary>
    ''' Converts a byte count to a rounded label, stepping up a unit only when the value is strictly
    ''' above 1024. 1024 stays "1024 bytes", 1536 gives "1 KB" because a remainder of exactly 512
    ''' rounds down, and 1537 gives "2 KB". 3,000,000 becomes 2930 KB and then 3 MB. Nothing goes
    ''' past MB.
    ''' </summary>
    Private Function GetSizeString(ByVal filesize As Long) As String
        Dim s_Label As String = " bytes"
        If filesize > 1024 Then
            filesize = filesize \ 1024 + IIf(filesize Mod 1024 > 512, 1, 0)
            If filesize > 1024 Then
                filesize = filesize \ 1024 + IIf(filesize Mod 1024 > 512, 1, 0)
                s_Label = " MB"
            Else
                s_Label = " KB"
            End If
        End If
        GetSizeString = filesize.ToString & s_Label
    End Function
    'Create list of file sizes involved
    Private Function CalculateTargetSizes(ByVal dicTargetFiles As Dictionary(Of String, String), ByVal zipFile As String, ByVal pdfFile As String) As List(Of String)
        ' Builds the size lines for the final log. The first line totals the processed output
        ' files, which are the dictionary keys. Zip and PDF lines are added only when their paths
        ' are non-empty.
        Dim totalsize As Long = 0
        Dim f As IO.FileInfo
        Dim lst = New List(Of String)
        For Each sFile As String In dicTargetFiles.Keys

            ' Keys are added only after a successful save, so each file is expected to exist. If
            ' one is missing, FileInfo.Length throws, and the caller's catch ends the run.
            f = New IO.FileInfo(sFile)
            totalsize = totalsize + f.Length
        Next
        lst.Add("Processed Files Total Size : " & GetSizeString(totalsize))

        If Not String.IsNullOrEmpty(zipFile) Then
            f = New IO.FileInfo(zipFile)
            ' totalsize is overwritten rather than added to, so the zip line reports the archive's
            ' own size only.
            totalsize = f.Length
            lst.Add("Zip File Size : " & GetSizeString(totalsize))
        End If
        If Not String.IsNullOrEmpty(pdfFile) Then
            f = New IO.FileInfo(pdfFile)
            totalsize = f.Length
            lst.Add("PDF File Size : " & GetSizeString(totalsize))
        End If

        Return lst
    End Function

    'Do work
    Private Sub BackgroundWorker1_DoWork( _
        ByVal sender As System.Object, _
        ByVal e As System.ComponentModel.DoWorkEventArgs _
        ) Handles BackgroundWorker1.DoWork

        'Perform a time consuming operation and report progress.
        Dim worker As System.ComponentModel.BackgroundWorker = sender

        ' Special handling returns straight away, so none of the list-based steps below run for
        ' it.
        If bSpecialHandling Then
            SpecialHandling(worker)
            Return

        End If
        Dim fileItem As FileDetail
        Dim dicTargetFiles As Dictionary(Of String, String)
        dicTargetFiles = New Dictionary(Of String, String)

        ' Forces exactly one trailing backslash, so joining it with relative source names gives a
        ' valid path whether or not the option ended in one.
        Dim sSource As String = m_cOptions.s_FolderPath.TrimEnd("\") & "\"
        Dim nSuccessful As Integer = 0
        Dim nFailed As Integer = 0
        ' The 0-100 bar is split into phases. Images get nProg2 points, and the zip and PDF get 20
        ' each when enabled. With both enabled, images cover 0-60, the zip 60-80 and the PDF
        ' 80-100.
        Dim nProg2 As Integer = 100
        Dim nZip As Integer = 0
        Dim nPercent As Double = 0
        worker.ReportProgress(0)
        Dim sLog As String = "Processing pictures ---" & vbCrLf & "Source Folder: " & m_cOptions.s_FolderPath & vbCrLf

        If m_cOptions.c_Resize <> ResizeOption.NoResize Then
            sLog = sLog & "Reduce image size to " & m_cOptions.c_Resize.ToString().Replace("Size", "Size ").Replace("by", " X ") & vbCrLf
        End If
        sLog = sLog & "---" & vbCrLf
        UpdateLog(sLog, "Processing Pictures")

        If m_cOptions.b_CreateZip Then
            nProg2 = nProg2 - 20
            nZip = 20
        End If

        If m_cOptions.b_CreatePDF Then
            nProg2 = nProg2 - 20
        End If

        ' Progress points per picture. With 12 pictures and nProg2 of 60, each adds 5, so the
        ' third reports 15.
        nPercent = nProg2 / lst_ListofItems.Count
        ' The last segment of the target folder names the zip and PDF. Because the extension is
        ' stripped, a folder "C:\Out\Job.A" gives files named "Job".
        Dim sCommonPath As String = System.IO.Path.GetFileNameWithoutExtension(m_cOptions.s_TargetFolder)
        Dim sTarget As String = m_cOptions.s_TargetFolder

        Try
            ' Both the target folder and its "Processed" subfolder are created if absent. Any
            ' failure here jumps to the catch below, and no picture is processed.
            If Not IO.Directory.Exists(sTarget) Then
                IO.Directory.CreateDirectory(sTarget)
            End If

            sTarget = IO.Path.Combine(m_cOptions.s_TargetFolder, "Processed")
            If Not IO.Directory.Exists(sTarget) Then
                IO.Directory.CreateDirectory(sTarget)
            End If

            'Process individual files
            For i As Integer = 0 To lst_ListofItems.Count - 1
                ' Checked before each picture, so a picture already being resized is always
                ' finished and counted.
                If m_bCancelled Then
                    Exit For
                End If
                fileItem = lst_ListofItems(i)
                UpdateLog(fileItem.sSourceFileName & vbCrLf, "Processing Pictures")
                ' The output path becomes the dictionary key and the description its value; the
                ' PDF later uses that value as the caption. Two items with the same target name
                ' make Add throw, which ends the whole run in the catch below.
                If ProcessImage(sSource & fileItem.sSourceFileName, IO.Path.Combine(sTarget, fileItem.sTargetFileName), m_cOptions.c_Resize, fileItem.sDescription) Then
                    dicTargetFiles.Add(IO.Path.Combine(sTarget, fileItem.sTargetFileName), fileItem.sDescription)
                    nSuccessful = nSuccessful + 1
                Else
                    nFailed = nFailed + 1
                End If

                worker.ReportProgress(CInt(nPercent * (i + 1)))
            Next
            ' Moves the bar to the end of the image share even after a cancel, so the zip and PDF
            ' phases start from a known value.
            worker.ReportProgress(nProg2)
            Dim sZipPath As String = ""
            'Create ZIP folder
            If Not m_bCancelled Then
                If m_cOptions.b_CreateZip Then
                    sZipPath = m_cOptions.s_TargetFolder
                    sZipPath = sZipPath & "\" & sCommonPath & ".zip"
                    ' A failed archive clears the path, so CalculateTargetSizes does not try to
                    ' measure it.
                    If Not CreateZipArchive(worker, nProg2, sZipPath, dicTargetFiles) Then sZipPath = ""
                End If
                ' nZip is 0 when no zip is requested, so this reports the same value as before in
                ' that case.
                worker.ReportProgress(nProg2 + nZip)
            End If

            Dim sPDFPath As String = ""
            'Create PDF document
            If (Not m_bCancelled) AndAlso m_cOptions.b_CreatePDF Then
                sPDFPath = m_cOptions.s_TargetFolder
                sPDFPath = sPDFPath & "\" & sCommonPath & ".pdf"
                If Not CreatePDF(worker, nProg2 + nZip, sPDFPath, dicTargetFiles) Then sPDFPath = ""
            End If

            ' After a cancel or a failure, the zip and PDF paths are empty and no size is listed
            ' for them.
            Dim lstSizes As List(Of String) = CalculateTargetSizes(dicTargetFiles, sZipPath, sPDFPath)
            UpdateLog(vbCrLf, "All done")
            For Each dataline As String In lstSizes
                UpdateLog(dataline & vbCrLf, "All done")
            Next

            ' The bar is set to 100 before the closing message, whether the run finished or was
            ' cancelled.
            worker.ReportProgress(100)
            If m_bCancelled Then
                UpdateLog("Cancelled by user", "Cancelled")
            Else
                UpdateLog("Finished: " & nSuccessful.ToString & " picture(s) processed successfully, " & nFailed.ToString & " picture(s) failed.", _
                          "All done")

            End If
        Catch ex As Exception
            ' Any exception not handled inside the helpers ends up here, such as a folder creation
            ' error, a duplicate key or a missing output file. The success and failure counts are
            ' then not reported.
            UpdateLog("Failed to process files.", "All done")
            LoggingHandler.LogError("Failed process files, Error: " & ex.Message, _
                                        frmMain.m_AppSettings.m_Settings.LogFilePath)
        End Try


    End Sub
    ''' <summary>
    ''' Places box number `number` in a two-column grid. Odd numbers go in the left column at X 0
    ''' and even numbers in the right at X 295, and each pair shares a row 195 points below the
    ''' previous one. After the insets it saves the graphics state into stateG and moves the origin
    ''' to the box's top-left, so drawing inside uses local coordinates. For number 3 the origin
    ''' lands at (25, 275) and the usable height is 140.
    ''' </summary>
    Sub BeginBox(ByVal gfx As XGraphics, ByVal number As Integer, ByVal title As String, _
                 ByRef stateG As XGraphicsState)
        ' Each box is 200 unints high
        Dim rect As New XRect(0, 20, 300, 200)
        If number Mod 2 = 0 Then
            rect.X = 295
        End If

        rect.Y = 40 + ((number - 1) \ 2) * 195
        rect.Inflate(-10, -10)
        rect.Inflate(-5, -5)

        rect.Inflate(-10, -5)
        rect.Y = rect.Y + 20

        rect.Height = rect.Height - 20
        stateG = gfx.Save()
        gfx.TranslateTransform(rect.X, rect.Y)
    End Sub
    ''' <summary>
    ''' Restores the state saved by BeginBox, undoing its translation. Each BeginBox needs a
    ''' matching EndBox with the same state object, or later drawing stays offset.
    ''' </summary>
    Sub EndBox(ByVal gfx As XGraphics, ByVal stateG As XGraphicsState)

        gfx.Restore(stateG)
    End Sub
    'Resize and save file
    Private Function ProcessImage(ByVal sPath As String, _
                                  ByVal sTargetPath As String, _
                                  ByVal nResize As ResizeOption, ByVal sDescription As String) As Boolean
        ' Declared outside the Try so the Finally block can dispose them when loading, resizing or
        ' saving throws.
        Dim img As System.Drawing.Image = Nothing
        Dim imgResized As System.Drawing.Image
        Try
            img = ConstantValues.ImageFromFile(sPath)
            Dim nWidth As Integer = -1
            Dim nHeight As Integer = -1
            ' Turns the option into a bounding box. Any other value, including NoResize, leaves
            ' -1, which keeps the original dimensions.
            Select Case nResize
                Case ResizeOption.Size320by240
                    nWidth = 320
                    nHeight = 240
                Case ResizeOption.Size640by480
                    nWidth = 640
                    nHeight = 480
                Case ResizeOption.Size800by600
                    nWidth = 800
                    nHeight = 600
                Case ResizeOption.Size1024by768
                    nWidth = 1024
                    nHeight = 768
                Case ResizeOption.Size1920by1080
                    nWidth = 1920
                    nHeight = 1080
                Case Else
                    nWidth = -1
                    nHeight = -1
            End Select

            ' Fits the picture inside the box without enlarging it and keeps its aspect ratio. For
            ' 4000x3000 into 800x600, the height 3000*800/4000 is exactly 600, giving 800x600. For
            ' a 3000x4000 portrait, the height 1067 is too tall, so the width becomes
            ' 3000*600/4000 = 450, giving 450x600. A 300x200 picture stays 300x200.
            If nWidth > 0 Then
                If img.Width <= nWidth Then
                    nWidth = img.Width
                End If

                ' The division is done in floating point, and storing it in an Integer rounds to
                ' the nearest whole number rather than truncating.
                Dim newHeight As Integer = (img.Height * nWidth) / img.Width
                If newHeight > nHeight Then
                    nWidth = (img.Width * nHeight) / img.Height
                    newHeight = nHeight
                End If
                'resize of exif re-orientation, flip - rotate180
                img.RotateFlip(RotateFlipType.Rotate180FlipNone)
                'restore to original
                img.RotateFlip(RotateFlipType.Rotate180FlipNone)

                ' The two half-turns above cancel out, so the pixels keep their orientation when
                ' GetThumbnailImage builds the scaled copy.
                imgResized = img.GetThumbnailImage(nWidth, newHeight, Nothing, IntPtr.Zero)
            Else
                ' Without resizing, a same-size copy is still built, so the tagging and saving
                ' below always work on a new image rather than the loaded one.
                imgResized = img.GetThumbnailImage(img.Width, img.Height, Nothing, IntPtr.Zero)
            End If

            ' In Visual Basic, comparing a string with Nothing treats Nothing as empty, so both a
            ' null and an empty description skip tagging.
            If sDescription <> Nothing Then
                If sDescription.Length > 0 Then
                    ' The Boolean result is ignored, so a picture whose tags could not be written
                    ' still counts as processed.
                    SetLabel(sDescription, imgResized)
                End If
            End If

            ' Always written as JPEG, whatever extension the target name carries.
            imgResized.Save(sTargetPath, System.Drawing.Imaging.ImageFormat.Jpeg)

            ' Both images are disposed and set to Nothing on the success path, so the Finally
            ' block does not dispose them a second time.
            img.Dispose()
            img = Nothing
            imgResized.Dispose()
            imgResized = Nothing

            Return True
        Catch ex As Exception
            LoggingHandler.LogError("Failed ProcessImage, file: " & sPath & ", Error: " & ex.Message, _
                                        frmMain.m_AppSettings.m_Settings.LogFilePath)
            ' The caller counts a False result as a failed picture and leaves it out of the zip
            ' and PDF.
            Return False
        Finally
            If img IsNot Nothing Then
                img.Dispose()
                img = Nothing
            End If
            If imgResized IsNot Nothing Then
                imgResized.Dispose()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Builds a new white bitmap 60 pixels taller than the image, draws the image at the top and
    ''' the text in 12-point Arial 2 pixels below it. It then replaces the caller's image reference
    ''' with the new bitmap. No return value is assigned, so the function returns False.
    ''' </summary>
    Private Function SetDescription(ByVal sDesc As String, ByRef image As System.Drawing.Image) As Boolean

        Dim font As System.Drawing.Font = New System.Drawing.Font("Arial", 12)
        Dim brush As System.Drawing.Brush = System.Drawing.Brushes.Black
        Dim imageNew As System.Drawing.Bitmap = New Bitmap(image.Width, image.Height + 60)
        Dim graphic As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(imageNew)
        graphic.Clear(Color.White)
        graphic.DrawImage(image, 0, 0, image.Width, image.Height)
        graphic.DrawString(sDesc, font, brush, 2, image.Height + 2)
        image = imageNew
    End Function

    ''' <summary>
    ''' Writes the label into image property tags 270 and 37510. It returns True when both were
    ''' written, and False when the image has no properties or an unexpected error occurs.
    ''' </summary>
    Private Function SetLabel(ByVal sLabel As String, _
                              ByRef image As System.Drawing.Image) As Boolean

        Dim fi_Props As System.Drawing.Imaging.PropertyItem = Nothing
        Dim arrProps As Imaging.PropertyItem()
        arrProps = image.PropertyItems
        ' The extra space reserves the last byte, which is then set to 0, so the value ends in a
        ' single zero byte. For "Kitchen" that is 8 bytes. ASCII encoding replaces characters
        ' outside its range with '?'.
        sLabel = sLabel & " "
        Dim bytProps() As Byte

        Dim uni As System.Text.Encoding
        uni = System.Text.Encoding.ASCII
        bytProps = uni.GetBytes(sLabel)
        bytProps(bytProps.Length - 1) = 0

        ' Bit flags: 1 means tag 270 was written and 2 means tag 37510 was written, so 3 means
        ' both.
        Dim nProps As UInt16 = 0
        Try
            ' A PropertyItem cannot be created directly in .NET, so new tags are made by changing
            ' an existing item. An image with no property items therefore gets no tags and the
            ' function returns False.
            If arrProps.Length > 0 Then
                ' Tags already on the image are overwritten in place with the new bytes.
                For n As Integer = 0 To arrProps.Length - 1
                    fi_Props = arrProps(n)

                    If fi_Props.Id = 270 Then
                        fi_Props.Value = bytProps
                        fi_Props.Len = bytProps.Length
                        fi_Props.Type = 2
                        image.SetPropertyItem(fi_Props)
                        nProps = nProps Or 1

                    End If
                    If fi_Props.Id = 37510 Then

                        fi_Props.Value = bytProps
                        fi_Props.Len = bytProps.Length
                        fi_Props.Type = 2
                        image.SetPropertyItem(fi_Props)
                        nProps = nProps Or 2

                    End If
                Next


                ' A tag that was not found is added by reusing the first property item as a
                ' template with its Id changed.
                Dim nCheck As UInt16 = nProps And 1
                If nCheck = 0 Then
                    fi_Props = arrProps(0)
                    fi_Props.Id = 270
                    fi_Props.Value = bytProps
                    fi_Props.Len = bytProps.Length
                    fi_Props.Type = 2
                    image.SetPropertyItem(fi_Props)
                    nProps = nProps Or 1
                End If

                nCheck = nProps And 2
                If nCheck = 0 Then
                    fi_Props = arrProps(0)
                    fi_Props.Id = 37510
                    fi_Props.Value = bytProps
                    fi_Props.Len = bytProps.Length
                    fi_Props.Type = 2
                    image.SetPropertyItem(fi_Props)
                    nProps = nProps Or 2
                End If


            End If
        Catch exarg As ArgumentException
            ' An ArgumentException from SetPropertyItem is logged but still returns True, so the
            ' caller treats it as success. Other exceptions return False.
            LoggingHandler.LogError("Failed ProcessImage, Error: " & exarg.Message, _
                                        frmMain.m_AppSettings.m_Settings.LogFilePath)
            Return True
        Catch ex As Exception
            LoggingHandler.LogError("Failed ProcessImage, Error: " & ex.Message, _
                                        frmMain.m_AppSettings.m_Settings.LogFilePath)
            Return False
        End Try
        ' Reached only without an exception. Both flags must be set for success.
        If nProps = 3 Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Runs directly on the UI thread. From the worker it calls itself again through Invoke, which
    ''' waits until the controls are updated. An empty progress message leaves the status label as
    ''' it is, while the log text is always appended.
    ''' </summary>
    Private Sub UpdateLog(ByVal sLog As String, ByVal sProgressMsg As String)
        If Not Me.InvokeRequired Then
            If sProgressMsg.Length > 0 Then
                lblProgress.Text = sProgressMsg
            End If
            txtLog.Text = txtLog.Text & sLog
        Else
            Dim d As New UpdateLogDelegate(AddressOf UpdateLog)
            Me.Invoke(d, New Object() {sLog, sProgressMsg})
        End If

    End Sub

    'Update progress bar
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' Values above 100 are dropped rather than assigned to the bar.
        If e.ProgressPercentage <= 100 Then
            prgProgress.Value = e.ProgressPercentage
        End If

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, _
                                                     ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' btnCancel_Click decides what to do from this caption, so after the worker ends the next
        ' click closes the dialog.
        btnCancel.Text = "Close"
    End Sub

    ''' <summary>
    ''' The first click while the worker runs only raises the cancel flag and relabels the button.
    ''' The worker stops at its next check, and a second click closes the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If btnCancel.Text = "Cancel" Then
            m_bCancelled = True
            btnCancel.Text = "Close"
        Else
            Me.Close()
        End If
    End Sub

    'Create ZIP archive
    Private Function CreateZipArchive(ByRef worker As System.ComponentModel.BackgroundWorker, ByVal nPrev As Integer, ByVal sTargetPath As String, ByVal listOfFiles As Dictionary(Of String, String)) As Boolean

        ' Adds each processed file as an entry named by its file name alone, so folder structure
        ' is not kept. Progress covers the 20 points after nPrev.
        Try
            ' Progress points per entry. With 10 files and nPrev 60, the reports are 62, 64 and so
            ' on up to 80.
            Dim p As Double = 20 / listOfFiles.Count
            UpdateLog("Creating Zip Archive" & vbCrLf, "Creating Zip Archive")
            ' File.Create replaces any existing archive at this path.
            Using zipped As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(System.IO.File.Create(sTargetPath))
                zipped.SetLevel(9) '0-9, 9 being the highest level of compression
                ' In Visual Basic the bound is the upper index, so this buffer holds 4097 bytes.
                Dim buffer(4096) As Byte
                Dim n As Integer = 1
                For Each s_FullName As String In listOfFiles.Keys
                    ' A cancel stops adding entries, but the archive is still finished with the
                    ' entries written so far, and the function returns True.
                    If m_bCancelled Then
                        Exit For
                    End If
                    Dim s_Name As String = IO.Path.GetFileName(s_FullName)
                    Dim entry As New ICSharpCode.SharpZipLib.Zip.ZipEntry(s_Name)
                    ' Each entry is stamped with the time of zipping, not the source file's own
                    ' timestamp.
                    entry.DateTime = DateTime.Now
                    zipped.PutNextEntry(entry)
                    Using fs As System.IO.FileStream = System.IO.File.OpenRead(s_FullName)
                        Dim sourceBytes As Integer = 0
                        sourceBytes = fs.Read(buffer, 0, buffer.Length)
                        While sourceBytes > 0
                            zipped.Write(buffer, 0, sourceBytes)
                            sourceBytes = fs.Read(buffer, 0, buffer.Length)
                        End While
                        fs.Close()
                    End Using

                    ' The Double sum is rounded to an Integer for ReportProgress.
                    worker.ReportProgress(nPrev + (p * n))
                    n = n + 1


                Next

                ' Finish writes the archive's closing directory; it must come before Close.
                zipped.Finish()
                zipped.Close()
            End Using

        Catch ex As Exception
            ' An empty progress message keeps the status label unchanged. The caller then clears
            ' the zip path.
            UpdateLog("Failed to create ZIP Archive.", "")
            LoggingHandler.LogError("Failed to create ZIP Archive, Error: " & ex.Message, _
                                        frmMain.m_AppSettings.m_Settings.LogFilePath)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Places every processed image on pages in a grid chosen by c_PDFNoOfFiles. Each new page gets
    ''' a header with logo, company text, client details and a rule line, plus a page number at the
    ''' bottom. Progress covers the 20 points after nPrev, and a False result makes the caller drop
    ''' the PDF path.
    ''' </summary>
    Private Function CreatePDF(ByRef worker As System.ComponentModel.BackgroundWorker, ByVal nPrev As Integer, ByVal sTargetPath As String, ByVal listOfFiles As Dictionary(Of String, String)) As Boolean
        Dim gfx As XGraphics = Nothing
        Try

            Dim p As Double = 20 / listOfFiles.Count
            Dim rect2, rect3 As XRect
            UpdateLog("Creating PDF" & vbCrLf, "Creating PDF")
            Dim n_MaxPic As Integer = 1
            Dim n_Rows As Integer = 1
            Dim n_Cols As Integer = 1
            ' Maps the option to a grid. Any value not listed keeps one image per page in a single
            ' column.
            Select Case m_cOptions.c_PDFNoOfFiles
                Case PDFOption.OneFile
                    n_MaxPic = 1
                Case PDFOption.TwoFiles
                    n_Rows = 2
                    n_MaxPic = 2
                Case PDFOption.ThreeFiles
                    n_Rows = 3
                    n_MaxPic = 3
                Case PDFOption.FourFiles
                    n_Rows = 2
                    n_Cols = 2
                    n_MaxPic = 4
                Case PDFOption.SixFiles
                    n_Rows = 3
                    n_Cols = 2
                    n_MaxPic = 6
            End Select

            Dim doc As PdfDocument = New PdfDocument()
            doc.Info.Title = "Created with PDFsharp"

            ' Starts above the largest per-page count of 6, so the first image always opens a
            ' page. After that, nLimit counts images on the current page and a new page starts
            ' when it reaches n_MaxPic.
            Dim nLimit As Integer = 7
            Dim nIndex As Integer = 1
            Dim nWidth As Integer = 0
            Dim nHeight As Integer = 0
            Dim nGapH As Integer = 0
            Dim fontbold3 As New XFont("Arial", 10, XFontStyle.Bold)
            Dim fontbold2 As New XFont("Arial", 9, XFontStyle.Italic)
            Dim font2 As New XFont("Arial", 8, XFontStyle.Regular)
            Dim fontbold1 As New XFont("Times New Roman", 10, XFontStyle.Bold)
            Dim fontbold4 As New XFont("Times New Roman", 9, XFontStyle.Italic)
            Dim font1 As New XFont("Times New Roman", 10, XFontStyle.Regular)
            Dim nPageNo As Integer = 1
            For Each sfile As String In listOfFiles.Keys
                If m_bCancelled Then
                    Exit For
                End If
                Dim filename As String = IO.Path.GetFileName(sfile)
                ' One page
                If nLimit >= n_MaxPic Then
                    Dim ipage As PdfSharp.Pdf.PdfPage = doc.AddPage()
                    gfx = XGraphics.FromPdfPage(ipage)
                    ' The logo box is 65x50 at the top-left. The company text starts 75 points to
                    ' its right, and the client details sit 225 points in from the right edge.
                    Dim section1 As New XRect(40, 25, 65, 50)
                    If m_cOptions.cmp_Company IsNot Nothing Then
                        If m_cOptions.cmp_Company.ImageName.Length > 0 Then
                            DrawLogo(gfx, section1, m_cOptions.cmp_Company.ImageName, "", font1)
                        End If

                    End If
                    section1.X = section1.X + 75
                    section1.Width = ipage.Width.Value - 160
                    section1.Height = 65
                    If m_cOptions.cmp_Company IsNot Nothing Then
                        DrawGeneralComments(gfx, section1, m_cOptions.cmp_Company.CompanyName, m_cOptions.cmp_Company.Information, fontbold3, fontbold2)
                    End If
                    rect3 = New XRect(ipage.Width.Value - 225, 25, 190, 65)
                    DrawClientDetails(gfx, rect3, font2)
                    ' Draws the header rule at 25 + 65 + 5 = 95 points, below the header text
                    ' boxes.
                    DrawLine(gfx, ipage.Width.Value, section1.Y + section1.Height + 5)

                    ' The page number is centred in a 30-point-wide box 30 points above the bottom
                    ' edge.
                    rect3 = New XRect((ipage.Width.Value - 30) / 2, ipage.Height.Value - 30, 30, 65)
                    gfx.DrawString(nPageNo.ToString, font1, XBrushes.Black, rect3, XStringFormat.TopCenter)
                    nPageNo = nPageNo + 1

                    nLimit = 0
                    ' Splits the height left under the header into n_Rows cells, with a 40-point
                    ' gap above, between and below them. On an 842-point page with 3 rows, (842 -
                    ' 140 - 160) / 3 rounds to 181. With 2 columns on a 595-point width, (595 -
                    ' 160) / 2 = 217.5 rounds to 218.
                    nHeight = ipage.Height.Value - n_ImageStartPos - (n_Rows + 1) * n_VerticalGap
                    nHeight = nHeight / n_Rows

                    nWidth = ipage.Width.Value - n_HorizontalGap * n_Cols
                    nWidth = nWidth / n_Cols
                    nGapH = nWidth
                End If

                ' The left column starts at 40. With two columns, odd positions move one cell
                ' width plus the 80-point gap to the right, so 218-wide cells put the right column
                ' at 338.
                nGapH = n_VerticalGap
                If n_Cols > 1 Then
                    nGapH = nGapH + (nWidth + n_HorizontalGap) * (nLimit Mod 2)
                End If

                ' In a two-column grid the row is nLimit divided by 2, rounded down. Position 5 of
                ' a 3x2 page is in row 2, at 140 + (181 + 40) * 2 = 582. In a single column, the
                ' row is nLimit itself.
                Dim posV As Integer = n_ImageStartPos
                If n_Cols > 1 Then
                    If nLimit > 1 Then
                        Dim line As Integer = (nLimit - (nLimit Mod 2)) / n_Cols
                        posV = posV + (nHeight + n_VerticalGap) * line
                    End If
                Else
                    posV = posV + (nHeight + n_VerticalGap) * nLimit
                End If
                rect2 = New XRect(nGapH, posV, nWidth, nHeight)
                ' The dictionary value for this file becomes the caption under the image.
                DrawImage(gfx, rect2, sfile, filename, listOfFiles(sfile), fontbold1, fontbold4)
                worker.ReportProgress(nPrev + (p * nIndex))
                nLimit = nLimit + 1
                nIndex = nIndex + 1
            Next
            ' Saving replaces any existing file at the path. A cancel still saves the pages drawn
            ' so far.
            doc.Save(sTargetPath)
            doc.Close()

        Catch ex As Exception
            UpdateLog("Failed to create PDF file.", "")
            LoggingHandler.LogError("Failed to create PDF file, Error: " & ex.Message, _
                                        frmMain.m_AppSettings.m_Settings.LogFilePath)
            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Estimates the caption's height by measuring it as one line and counting how many box widths
    ''' it spans. Text 450 wide in a 200-wide box gives 3 lines, and with a line height of 10 the
    ''' height is 1 + 11 * 3 = 34. Text exactly one box wide counts as 2 lines. The returned width
    ''' is capped at the box width.
    ''' </summary>
    Private Function CalculateDrawImageHeight(ByVal gfx As XGraphics, ByVal rectWidth As Double, ByVal sDescription As String, ByRef font2 As XFont) As XSize

        Dim nHeight As Double
        ' An empty description is measured as a single space, so it still reserves one line.
        If String.IsNullOrEmpty(sDescription) Then
            sDescription = " "
        End If

        Dim rect2 As XSize = gfx.MeasureString(sDescription, font2)

        Dim nLineWidth As Double = rect2.Width
        Dim nLines As Integer = 1

        While nLineWidth >= rectWidth
            nLines = nLines + 1
            nLineWidth = nLineWidth - rectWidth
        End While

        nHeight = 1
        If nLines > 0 Then

            nHeight = nHeight + (rect2.Height + 1) * nLines

        Else
            'Label/description
            nHeight = nHeight + rect2.Height + 1

        End If
        rect2.Height = nHeight

        If rect2.Width > rectWidth Then
            rect2.Width = rectWidth
        End If

        Return rect2
    End Function

    'Draw/add image
    Private Sub DrawImage(ByVal gfx As XGraphics, ByVal rect As XRect, ByVal sPath As String, _
                          ByVal sName As String, ByVal sDescription As String, ByRef font1 As XFont, ByRef font2 As XFont)

        ' The image loads before the Try, so an unreadable file throws out to CreatePDF and fails
        ' the whole PDF rather than just this image.
        Dim img As XImage = XImage.FromFile(sPath)
        Dim b_RotateImage As Boolean = False
        Try
            'Spaces below image (2) top of image (2)
            Dim rect2 As XSize = CalculateDrawImageHeight(gfx, rect.Width, sDescription, font2)
            ' Shrinks the cell by the caption height and adds 12 points back. A 181-high cell with
            ' a 34-high caption leaves 159 for the picture.
            rect.Height = rect.Height + 12 - rect2.Height

            Dim nImageWidth As Integer = 0
            Dim nImageHeight As Integer = 0

            If b_RotateImage Then
                nImageWidth = rect.Height
                nImageHeight = rect.Width
            Else
                nImageWidth = rect.Width
                nImageHeight = rect.Height
            End If

            ' Images are never scaled up: the drawn width is capped at the pixel width.
            If img.PixelWidth < nImageWidth Then
                nImageWidth = img.PixelWidth
            End If


            ' Fits within the cell and keeps the aspect ratio. For an 800x600 image in a 218x159
            ' area, the height 164 is too tall, so the width becomes 800 * 159 / 600 = 212 and the
            ' height 159.
            Dim nAdjHeight As Integer = (img.PixelHeight * nImageWidth) / img.PixelWidth

            If nAdjHeight > nImageHeight Then
                nImageWidth = (img.PixelWidth * nImageHeight) / img.PixelHeight
                nAdjHeight = nImageHeight
            End If
            If b_RotateImage Then
                Dim nx, ny As Integer
                ny = gfx.PageSize.Height - rect.Height - rect.Y
                ny = ny + (rect.Height - nImageWidth)
                nx = rect.X
                gfx.TranslateTransform(0, gfx.PageSize.Height)
                gfx.RotateTransform(-90)

                gfx.DrawImage(img, ny, nx, nImageWidth, nAdjHeight)
                gfx.RotateTransform(90)
                gfx.TranslateTransform(0, -gfx.PageSize.Height)

            Else
                'Actual image
                Dim n1 As Double
                n1 = rect.X
                ' An image narrower than the cell is centred horizontally in it.
                If nImageWidth < rect.Width Then
                    n1 = rect.X + (rect.Width - nImageWidth) / 2
                End If
                gfx.DrawImage(img, n1, rect.Y, nImageWidth, nAdjHeight)
            End If

            img.Dispose()
            img = Nothing

            ' Text starts 4 points below the drawn image rather than at the bottom of the cell, so
            ' captions follow the actual image height.
            rect.Y = rect.Y + nAdjHeight + 4
            rect.Height = 40


            ' The file name, without extension, is centred under the image. A description that
            ' follows is moved 12 points down to clear it.
            If m_cOptions.b_AddFileNamesToPdf Then
                Dim sTemp As String = System.IO.Path.GetFileNameWithoutExtension(sName)
                gfx.DrawString(sTemp, font1, XBrushes.Black, rect, XStringFormat.TopCenter)
                If sDescription.Length > 0 Then
                    rect.Y = rect.Y + 12
                End If
            End If
            If sDescription.Length > 0 Then
                ' The caption box takes the measured height and is centred when narrower than the
                ' cell. XTextFormatter then wraps the text inside it.
                rect.Height = rect2.Height
                If rect2.Width < rect.Width Then
                    rect.X = rect.X + (rect.Width - rect2.Width) / 2
                End If
                Dim tf As New PdfSharp.Drawing.Layout.XTextFormatter(gfx)
                tf.DrawString(sDescription, font2, XBrushes.Black, rect)
            End If

        Catch ex As Exception
            LoggingHandler.LogError("Failed ProcessImage, file: " & sPath & ", Error: " & ex.Message, _
                                        frmMain.m_AppSettings.m_Settings.LogFilePath)
            If img IsNot Nothing Then img.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Draws up to four labelled fields, two per row, 12 points apart, starting at X 40. Each
    ''' column is half of the page width less 80. With all four present, the name and carrier share
    ''' the first row and the policy and claim numbers the second.
    ''' </summary>
    Private Sub DrawProjectDetails(ByVal gfx As XGraphics, ByVal pageWidth As Double, ByVal Y As Integer, _
                                   ByRef font1 As XFont, ByVal sFullName As String, _
                                   ByVal sInsCarrier As String, _
                                   ByVal sPolNo As String, ByVal sClmNo As String)

        Dim rect1 As New XRect
        rect1.X = 40
        rect1.Y = Y
        rect1.Height = 20
        Dim n As Double = (pageWidth - 80) / 2
        rect1.Width = n
        Dim nLineIndex As Integer = 0
        If sFullName.Length > 0 Then
            sFullName = "Name: " & sFullName
            gfx.DrawString(sFullName, font1, XBrushes.Black, rect1, XStringFormat.TopLeft)
            rect1.X = rect1.X + n
            nLineIndex = nLineIndex + 1
        End If

        If sInsCarrier.Length > 0 Then
            sInsCarrier = "Insurance Carrier: " & sInsCarrier
            gfx.DrawString(sInsCarrier, font1, XBrushes.Black, rect1, XStringFormat.TopLeft)
            rect1.X = rect1.X + n
            If nLineIndex Mod 2 = 1 Then
                rect1.X = 40
                rect1.Y = rect1.Y + 12
            Else
                rect1.X = rect1.X + n
            End If

            nLineIndex = nLineIndex + 1
        End If

        If sPolNo.Length > 0 Then
            sPolNo = "Policy Number: " & sPolNo

            gfx.DrawString(sPolNo, font1, XBrushes.Black, rect1, XStringFormat.TopLeft)
            If nLineIndex Mod 2 = 1 Then
                rect1.X = 40
                rect1.Y = rect1.Y + 12
            Else
                rect1.X = rect1.X + n
            End If

            nLineIndex = nLineIndex + 1
        End If

        If sClmNo.Length > 0 Then
            sClmNo = "Claim Number: " & sClmNo

            gfx.DrawString(sClmNo, font1, XBrushes.Black, rect1, XStringFormat.TopLeft)
        End If

    End Sub

    ''' <summary>
    ''' Horizontal rule inset 25 points from each side of the page.
    ''' </summary>
    Private Sub DrawLine(ByVal gfx As XGraphics, ByVal pageWidth As Double, ByVal Y As Integer)
        gfx.DrawLine(XPens.Black, 25, Y, pageWidth - 25, Y)
    End Sub

    ''' <summary>
    ''' Builds two matching multi-line strings, values in sAll and labels in sLabel, so each label
    ''' falls on the same line as its value. The values are drawn left-aligned in a box narrowed to
    ''' the widest value, and the labels in a column just to its left. maxsize starts at 2x2 to mean
    ''' nothing has been measured yet.
    ''' </summary>
    Private Sub DrawClientDetails(ByVal gfx As XGraphics, ByVal rect As XRect, _
                                  ByRef font1 As XFont)


        Dim sAll As String = ""
        Dim sValue As String = ""

        Dim maxsize As XSize = New XSize(2, 2)
        Dim sLabel As String = ""
        If m_cOptions.s_FullName.Length > 0 Then
            sAll = sAll & m_cOptions.s_FullName
            sLabel = sLabel & "Client"
            Dim s As XSize = gfx.MeasureString(sAll, font1, XStringFormat.Center)
            If maxsize.Width < s.Width Then
                maxsize = s
            End If
        End If

        ' The city, state and zip line is added only when an address is present, formatted as
        ' "City, ST Zip". Only the first client line carries the "Client" label; the others get
        ' blank label lines.
        If m_cOptions.s_Address.Length > 0 Then
            If sAll.Length > 0 Then
                sAll = sAll & vbCrLf
                sLabel = sLabel & vbCrLf

            End If

            If m_cOptions.s_Address.Length > 0 Then
                sAll = sAll & m_cOptions.s_Address
                If sLabel.Length = 0 Then
                    sLabel = sLabel & "Client"
                End If
                Dim s As XSize = gfx.MeasureString(m_cOptions.s_Address, font1, XStringFormat.Center)
                If maxsize.Width < s.Width Then
                    maxsize = s
                End If

                sAll = sAll & vbCrLf
                sLabel = sLabel & vbCrLf

            End If

            sValue = m_cOptions.s_City & ", " & m_cOptions.s_State & " " & m_cOptions.s_Zip
            sAll = sAll & sValue
            If sAll.Length > 0 And sLabel.Length = 0 Then
                sLabel = sLabel & "Client"
            End If

            Dim s1 As XSize = gfx.MeasureString(sValue, font1, XStringFormat.Center)
            If maxsize.Width < s1.Width Then
                maxsize = s1
            End If

        End If

        ' Together with the break added before the next field, this leaves one blank line between
        ' the client block and the insurance details.
        If sAll.Length > 0 Then
            sAll = sAll & vbCrLf
            sLabel = sLabel & vbCrLf
        End If
        If m_cOptions.s_InsuranceCarrier.Length > 0 Then
            If sAll.Length > 0 Then
                sAll = sAll & vbCrLf
                sLabel = sLabel & vbCrLf

            End If
            sValue = m_cOptions.s_InsuranceCarrier
            sAll = sAll & sValue
            sLabel = sLabel & "Ins. CO"
            Dim s2 As XSize = gfx.MeasureString(sValue, font1, XStringFormat.Center)

            If maxsize.Width < s2.Width Then
                maxsize = s2
            End If
        End If

        If m_cOptions.s_PolicyNumber.Length > 0 Then
            If sAll.Length > 0 Then
                sAll = sAll & vbCrLf
                sLabel = sLabel & vbCrLf
            End If
            sValue = m_cOptions.s_PolicyNumber
            sLabel = sLabel & "Policy #"
            sAll = sAll & sValue
            Dim s3 As XSize = gfx.MeasureString(sValue, font1, XStringFormat.Center)

            If maxsize.Width < s3.Width Then
                maxsize = s3
            End If

        End If

        If m_cOptions.s_ClaimNumber.Length > 0 Then
            If sAll.Length > 0 Then
                sAll = sAll & vbCrLf
                sLabel = sLabel & vbCrLf
            End If
            sValue = m_cOptions.s_ClaimNumber
            sLabel = sLabel & "Claim #:"
            sAll = sAll & sValue
            Dim s4 As XSize = gfx.MeasureString(sValue, font1, XStringFormat.Center)

            If maxsize.Width < s4.Width Then
                maxsize = s4
            End If


        End If

        Dim tf As New PdfSharp.Drawing.Layout.XTextFormatter(gfx)
        If Not maxsize.Width = 2 Then
            If rect.Width > maxsize.Width Then
                ' Shrinks the box to the widest value plus 5 and moves it right, keeping its right
                ' edge. With a 190-wide box and a 100-wide value, X moves 85 and the width becomes
                ' 105.
                rect.X = rect.X + (rect.Width - maxsize.Width - 5)
                rect.Width = rect.Width - (rect.Width - maxsize.Width - 5)
            End If
        End If
        tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
        If sAll.Length > 0 Then

            tf.DrawString(sAll, font1, XBrushes.Black, rect)
        End If

        tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
        If sAll.Length > 0 And sLabel.Length > 0 Then
            ' The label column is as wide as "Policy #" and sits 5 points left of the value box.
            maxsize = gfx.MeasureString("Policy #", font1, XStringFormat.Center)
            rect.X = rect.X - (maxsize.Width + 5)
            rect.Width = maxsize.Width
            tf.DrawString(sLabel, font1, XBrushes.Black, rect)


        End If
    End Sub

    'Draw general comments
    Private Sub DrawGeneralComments(ByVal gfx As XGraphics, ByVal rect As XRect, _
                                    ByVal sName As String, ByVal sInformation As String, _
                                    ByRef font1 As XFont, ByRef font2 As XFont)

        ' The company name uses the top 20 points of the box. The information text starts 12
        ' points lower in a 73-point box, where XTextFormatter wraps it.
        rect.Height = 20
        If sName.Length > 0 Then
            gfx.DrawString(sName, font1, XBrushes.Black, rect, XStringFormat.TopLeft)
        End If
        rect.Y = rect.Y + 12
        rect.Height = rect.Height + 53
        Dim tf As New PdfSharp.Drawing.Layout.XTextFormatter(gfx)
        If sInformation.Length > 0 Then
            tf.DrawString(sInformation, font2, XBrushes.Black, rect)
        End If
    End Sub

    Private Sub DrawLogo(ByVal gfx As XGraphics, ByVal rect As XRect, ByVal sPath As String, ByVal sName As String, ByRef font1 As XFont)
        ' A missing logo file draws nothing and leaves the header without a logo.
        If Not System.IO.File.Exists(sPath) Then
            Exit Sub
        End If

        Dim img As XImage = XImage.FromFile(sPath)
        Dim n_Width As Double = img.PixelWidth
        Dim n_Height As Double = img.PixelHeight
        ' Scaled to the box width first, then to its height if still too tall. A 200 x 100 logo in
        ' 65 x 50 becomes 65 x 32.5, a 40 x 100 one becomes 20 x 50, and a 100 x 200 one 25 x 50.
        If n_Width > rect.Width Then
            n_Width = rect.Width
            n_Height = n_Width * (img.PixelHeight / img.PixelWidth)

        End If
        If n_Height > rect.Height Then
            n_Height = rect.Height
            n_Width = n_Height * (img.PixelWidth / img.PixelHeight)
        End If

        gfx.DrawImage(img, rect.X, rect.Y, n_Width, n_Height)
        ' The name goes below the full box, not below the drawn image, so its position does not
        ' depend on the logo's shape.
        rect.Y = rect.Y + rect.Height 'Foot of image
        rect.Height = 40 ' Height for name
        If sName.Length > 0 Then
            gfx.DrawString(sName, font1, XBrushes.Black, rect, XStringFormat.TopCenter)
        End If
        img.Dispose()

    End Sub
    ''' <summary>
    ''' Adds each immediate subfolder that has at least one matching file, keyed by its full path,
    ''' and adds its file count to nTotalFiles. The parent folder's own files and deeper subfolders
    ''' are not included. Subfolders whose names end in "RESIZED &amp; ZIPPED", in any letter case,
    ''' are skipped.
    ''' </summary>
    Private Sub ParseFolder2(ByVal sFolder As String, _
                             ByRef dicTargetFiles2 As Dictionary(Of String, ArrayList), ByRef nTotalFiles As Integer)
        Dim sList As String()
        sList = FindSubFolders(sFolder)
        For n As Integer = 1 To sList.Length

            If sList(n - 1).Length > 0 AndAlso Not sList(n - 1).ToUpperInvariant.EndsWith("RESIZED & ZIPPED") Then
                    Dim sListFiles As String() = MultipleFileFilter(sList(n - 1))
                    If sListFiles.Length > 0 Then
                        Dim arrFiles As ArrayList = New ArrayList
                        arrFiles.AddRange(sListFiles)
                        dicTargetFiles2.Add(sList(n - 1), arrFiles)
                        nTotalFiles = nTotalFiles + arrFiles.Count
                    End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Same archive format as CreateZipArchive, but progress is overall: after each entry it
    ''' reports nDone * 100 / nTotal. nDone is passed by value, so the caller has to advance its own
    ''' counter. With nDone 5 and nTotal 20, the first entry reports 30.
    ''' </summary>
    Private Function CreateZipArchive2(ByRef worker As System.ComponentModel.BackgroundWorker, _
                                       ByVal nDone As Integer, ByVal nTotal As Integer, _
                                       ByVal sTargetPath As String, ByVal listOfFiles As Dictionary(Of String, String)) As Boolean

        Try
            UpdateLog("Creating Zip Archive" & vbCrLf, "Creating Zip Archive")

            Using zipped As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(System.IO.File.Create(sTargetPath))
                zipped.SetLevel(9) '0-9, 9 being the highest level of compression
                Dim buffer(4096) As Byte
                For Each s_FullName As String In listOfFiles.Keys
                    If m_bCancelled Then
                        Exit For
                    End If
                    Dim s_Name As String = IO.Path.GetFileName(s_FullName)
                    Dim entry As New ICSharpCode.SharpZipLib.Zip.ZipEntry(s_Name)
                    entry.DateTime = DateTime.Now
                    zipped.PutNextEntry(entry)
                    Using fs As System.IO.FileStream = System.IO.File.OpenRead(s_FullName)
                        Dim sourceBytes As Integer = 0
                        sourceBytes = fs.Read(buffer, 0, buffer.Length)
                        While sourceBytes > 0
                            zipped.Write(buffer, 0, sourceBytes)
                            sourceBytes = fs.Read(buffer, 0, buffer.Length)
                        End While
                        fs.Close()
                    End Using
                    nDone = nDone + 1
                    worker.ReportProgress(nDone * 100 / nTotal)


                Next

                zipped.Finish()
                zipped.Close()
            End Using

        Catch ex As Exception
            ' Only the on-screen log records the failure; nothing is written to the log file.
            UpdateLog("Failed to create ZIP Archive.", "")

            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Processes each qualifying subfolder in turn. Its pictures are resized into the target folder
    ''' itself, without descriptions, and zipped into an archive named after the subfolder. The
    ''' resized copies are then deleted.
    ''' </summary>
    Private Sub SpecialHandling(ByRef worker As System.ComponentModel.BackgroundWorker)
        Dim dicTarget2 As Dictionary(Of String, String)
        dicTarget2 = New Dictionary(Of String, String)
        Dim dicTargetFiles As Dictionary(Of String, ArrayList)
        dicTargetFiles = New Dictionary(Of String, ArrayList)

        Dim sSource As String = m_cOptions.s_FolderPath.TrimEnd("\") & "\"
        Dim nTotalFiles As Integer
        ' nTotalFiles starts at 0 and is filled in by ParseFolder2.
        ParseFolder2(sSource, dicTargetFiles, nTotalFiles)
        Dim nTotal As Integer = nTotalFiles * 100
        Dim nSuccessful As Integer = 0
        Dim nFailed As Integer = 0
        Dim nProg2 As Integer = 100
        Dim nZip As Integer = 0
        Dim nCheck As Integer

        worker.ReportProgress(0)
        Dim sLog As String = "Processing pictures ---" & vbCrLf & "Source Folder: " & m_cOptions.s_FolderPath & vbCrLf

        If m_cOptions.c_Resize <> ResizeOption.NoResize Then
            sLog = sLog & "Reduce image size to " & m_cOptions.c_Resize.ToString().Replace("by", " X ") & vbCrLf
        End If
        sLog = sLog & "---" & vbCrLf
        UpdateLog(sLog, "Processing Pictures")

        If m_cOptions.b_CreateZip Then
            nProg2 = nProg2 - n_VerticalGap
            nZip = n_VerticalGap
        End If

        ' Each picture counts twice, once for resizing and once for zipping. With folders of 3 and
        ' 2 pictures, nCheck is 10, and the bar moves through 30, 60, 80 and 100.
        nCheck = nTotalFiles * 2
        Try
            Dim sTarget As String = m_cOptions.s_TargetFolder
            If Not IO.Directory.Exists(sTarget) Then
                IO.Directory.CreateDirectory(sTarget)
            End If

            Dim nCounter As Integer = 0
            For Each s_Folders As String In dicTargetFiles.Keys
                ' A fresh dictionary for each folder, so each archive holds only that folder's
                ' pictures.
                dicTarget2 = New Dictionary(Of String, String)
                Dim arrFiles As ArrayList = dicTargetFiles(s_Folders)


                For Each file As String In arrFiles
                    If m_bCancelled Then
                        Exit For
                    End If
                    Dim sFile As String = IO.Path.GetFileName(file)
                    UpdateLog(sFile & vbCrLf, "Processing Pictures")
                    ' Output keeps the source file name in the flat target folder. The description
                    ' is passed empty, so no tags are written.
                    If ProcessImage(file, sTarget & "\" & sFile, m_cOptions.c_Resize, "") Then
                        dicTarget2.Add(sTarget & "\" & sFile, "")
                        nSuccessful = nSuccessful + 1
                    Else
                        nFailed = nFailed + 1
                    End If
                    nCounter = nCounter + 1
                    worker.ReportProgress(nCounter * 100 / nCheck)
                Next
                If Not m_bCancelled Then
                    Dim sZipPath As String = ""
                    If m_cOptions.b_CreateZip Then
                        sZipPath = sTarget
                        Dim sName As String = s_Folders
                        sName = sName.Trim("\")
                        ' The folder's last path segment names the archive, so "C:\Pics\Kitchen\"
                        ' gives "Kitchen.zip" in the target folder.
                        Dim sCommonPath As String = sName.Substring(sName.LastIndexOf("\") + 1)
                        sZipPath = sZipPath & "\" & sCommonPath & ".zip"
                        nProg2 = nCounter * 100 / nTotal
                        CreateZipArchive2(worker, nCounter, nCheck, sZipPath, dicTarget2)
                        ' Advances the counter by the entries just zipped, matching what
                        ' CreateZipArchive2 reported, since it received the counter by value.
                        nCounter = nCounter + dicTarget2.Count
                    End If
                    worker.ReportProgress(nCounter * 100 / nCheck)
                End If
                ' The resized copies of this folder are deleted after the zip step, even if
                ' zipping failed or was skipped.
                For Each sKey As String In dicTarget2.Keys
                    System.IO.File.Delete(sKey)
                Next
                ' The status message is written after every folder and uses the running totals so
                ' far.
                If m_bCancelled Then
                    UpdateLog("Cancelled by user", "Cancelled")
                Else
                    UpdateLog("Finished: " & nSuccessful.ToString & " picture(s) processed successfully, " & nFailed.ToString & " picture(s) failed.", _
                              "All done")

                End If

            Next

            worker.ReportProgress(100)


        Catch ex As Exception
            ' The on-screen log is the only record; nothing is written to the log file.
            UpdateLog("Failed to process files.", "All done")
        End Try

    End Sub

End Class

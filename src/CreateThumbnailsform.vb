''' <summary>
''' A progress form that, once loaded, builds thumbnails bounded to 72x72 for each project file on a
''' BackgroundWorker. Each image goes to MyDelUpdate together with its zero-based index, and resize
''' failures are logged. After the pass, entries for missing files are removed from the highest
''' index down and MyDelEnd is called. This still happens after a cancel, because the Cancel flag
''' only ends the loop after the current file. UpdateLog marshals the label text onto the UI thread,
''' and completion closes the form. MyDelUpdate and MyDelEnd must be set before the form loads.
''' Otherwise the call fails, and it is caught and logged.
''' </summary>
Public Class CreateThumbnailsform

    Public frmMain As MainForm
    Public CurImage As Image

    Private m_bCancelled As Boolean

    Public Sub New(ByVal frm As MainForm)

        ' This call is required by the designer.
        InitializeComponent()
        frmMain = frm
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub CreateThumbnailsform_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Public Function ResizeImage(ByVal [file] As String, ByVal width As Integer, ByVal height As Integer, ByVal onlyResizeIfWider As Boolean) As Image
        Try
            Dim img As Image = ConstantValues.ImageFromFile([file])

            If img.Width <= width Then width = img.Width

            Dim newHeight As Integer = CInt(img.Height * width / img.Width)
            If newHeight > height Then
                ' Resize with height instead
                width = CInt(img.Width * height / img.Height)
                newHeight = height
            End If

            Dim abortCallback As New System.Drawing.Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
            Dim thumbNailImage As Image
            thumbNailImage = img.GetThumbnailImage(width, newHeight, abortCallback, IntPtr.Zero)

            img.Dispose()

            Return thumbNailImage

        Catch e As Exception
            LoggingHandler.LogError("ResizeImage Failed '" & [file] & ", Error: " & e.Message, Me.frmMain.m_AppSettings.m_Settings.LogFilePath)
            Return Nothing
        End Try


    End Function

    Public Shared Function ThumbnailCallback() As Boolean
        Return False
    End Function

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, _
            ByVal e As System.ComponentModel.DoWorkEventArgs) _
            Handles BackgroundWorker1.DoWork

        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        Try
            Dim indexToremove As List(Of Integer) = New List(Of Integer)
            Dim sOriginalFile As String = ""

            For i As Integer = 1 To frmMain.m_CurrentProject.m_Project.FileEntry.Count
                sOriginalFile = frmMain.m_CurrentProject.FileFullPath(i - 1)
                If IO.File.Exists(sOriginalFile) Then
                    CurImage = ResizeImage(sOriginalFile, 72, 72, False)
                    MyDelUpdate.Invoke(i - 1, CurImage)
                Else
                    indexToremove.Add(i - 1)
                End If

                ' Cancel stops the pass after the current file.
                If frmMain.m_CurrentProject Is Nothing OrElse m_bCancelled Then Exit For


                UpdateLog(sOriginalFile)
                worker.ReportProgress((i * 100) / frmMain.m_CurrentProject.m_Project.FileEntry.Count)

            Next i

            ' remove the nonexisting file 
            For j As Integer = indexToremove.Count - 1 To 0 Step -1
                frmMain.m_CurrentProject.m_Project.FileEntry.RemoveAt(indexToremove(j))
                If frmMain.m_CurrentProject Is Nothing Then Exit For
            Next

            MyDelEnd.Invoke()

        Catch ex As Exception
            LoggingHandler.LogError("Create Thumbnails thread Failed, Error: " & ex.Message, Me.frmMain.m_AppSettings.m_Settings.LogFilePath)
        End Try
    End Sub

    Public Delegate Sub UpdateLogDelegate(ByVal sProgressMsg As String)

    Private Sub UpdateLog(ByVal sProgressMsg As String)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateLogDelegate(AddressOf UpdateLog), New Object() {sProgressMsg})
        Else
            If sProgressMsg.Length > 0 Then
                lblProgress.Text = sProgressMsg
            End If
        End If
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, _
            ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
            Handles BackgroundWorker1.ProgressChanged
        If e.ProgressPercentage <= 100 Then
            prgProgress.Value = e.ProgressPercentage
        End If
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, _
            ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
            Handles BackgroundWorker1.RunWorkerCompleted
        btnCancel.Text = "Close"
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If btnCancel.Text = "Cancel" Then
            m_bCancelled = True
            btnCancel.Text = "Close"
        Else
            Me.Close()
        End If
    End Sub

    Public MyDelEnd As DelEnd
    Delegate Sub DelEnd()

    Public MyDelUpdate As DelUpdate
    Delegate Sub DelUpdate(ByVal nIndex As Integer, ByVal img As Image)

End Class

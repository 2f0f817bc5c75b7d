' A progress form that copies the chosen files into s_TargetPath on a BackgroundWorker and
' registers each copy with the current project. Callers set s_SourcePaths and s_TargetPath before
' showing the form, because Load starts the worker at once. In folder mode, only the first source
' path is used, and it is expanded into files. Files are copied in natural name order, renamed on
' clashes with names already in the project. Progress goes to the bar and the label. Cancel is
' checked before each file, and the form closes itself when the worker finishes.
Imports System.IO

Public Class ImportFilesForm
    Public s_SourcePaths As List(Of String) = New List(Of String)
    Public s_TargetPath As String

    Private n_TotalFiles As Integer
    Public b_IsFolder As Boolean
    Private m_bCancelled As Boolean
    Private frmMain As MainForm


    Public Sub New(ByVal frm As MainForm, ByVal isFolder As Boolean)

        ' This call is required by the designer.
        InitializeComponent()
        frmMain = frm
        s_TargetPath = ""
        b_IsFolder = isFolder
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub ImportFilesForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, _
            ByVal e As System.ComponentModel.DoWorkEventArgs) _
            Handles BackgroundWorker1.DoWork

        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        Dim sLog As String = "Copy File(s) ---" & vbCrLf
        Dim sProgressMsg As String = "Copying files"
        Dim filelist As List(Of String) = New List(Of String)

        Try
            ' Trailing backslashes are trimmed, and the folder is created if it is missing, so the
            ' copy cannot fail for want of a directory.
            Dim sTargetdir As String = s_TargetPath.TrimEnd("\"c)

            ' Check if Target path exist
            If Directory.Exists(sTargetdir) = False Then
                Directory.CreateDirectory(sTargetdir)
            End If

            UpdateLog(sLog, sProgressMsg)

            If b_IsFolder Then
                Dim file As String()

                file = MainForm.MultipleFileFilter(s_SourcePaths(0))
                For i As Integer = 0 To file.Length - 1
                    filelist.Add(file(i))

                Next
            Else
                For i As Integer = 0 To s_SourcePaths.Count - 1
                    filelist.Add(s_SourcePaths(i))
                Next i

            End If

            ' Logical ordering puts "img2" before "img10".
            filelist.Sort(New MyComparer())

            Dim n_FilesCount As Integer = filelist.Count
            worker.ReportProgress(0)
            Dim sfile As String
            Dim sFileName As String
            Dim sNewName As String
            Dim n As Integer

            For i As Integer = 1 To filelist.Count
                If m_bCancelled Then
                    Exit For
                End If

                sfile = filelist(i - 1)

                Dim fi As FileInfo = New FileInfo(sfile)
                sNewName = fi.Name
                sFileName = fi.Name
                'check if exist
                n = 1
                ' Suffixes are always built from the original name, so photo.jpg becomes
                ' photo_1.jpg, then photo_2.jpg, and never photo_1_2.jpg.
                While frmMain.m_CurrentProject.ContainsFile(sFileName) = True
                    sFileName = System.IO.Path.GetFileNameWithoutExtension(sNewName) & "_" & n.ToString & fi.Extension
                    n = n + 1
                End While
                Dim sTarget As String = Path.Combine(sTargetdir, sFileName)
                ' An existing file on disk is not overwritten, but its name is still added to the
                ' project below.
                If (File.Exists(sTarget) = False) Then
                    fi.CopyTo(sTarget)
                End If
                frmMain.m_CurrentProject.AddFile(sFileName)


                UpdateLog(sTarget & vbCrLf, sProgressMsg)
                ' Progress is a rounded percentage: file 1 of 3 gives 33.33, reported as 33.
                worker.ReportProgress((i * 100) / n_FilesCount)

            Next i

            If m_bCancelled Then
                UpdateLog("Cancelled by user", "Cancelled")
            Else
                UpdateLog("Finished Copying file(s).", "All done")

            End If


        Catch ex As Exception
            ' Any exception ends the remaining copies; the label still shows "All done" and the
            ' error is logged.
            UpdateLog("Failed to Copy file(s), Error: " & ex.Message, "All done")
            LoggingHandler.LogError("Failed to Copy file(s), Error: " & ex.Message, Me.frmMain.m_AppSettings.m_Settings.LogFilePath)
        End Try

    End Sub

    Public Delegate Sub UpdateLogDelegate(ByVal sLog As String, ByVal sProgressMsg As String)

    ''' <summary>
    ''' Only sProgressMsg reaches the label, and only when it is non-empty. Calls from the worker
    ''' are re-issued synchronously on the UI thread.
    ''' </summary>
    Private Sub UpdateLog(ByVal sLog As String, ByVal sProgressMsg As String)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateLogDelegate(AddressOf UpdateLog), New Object() {sLog, sProgressMsg})
        Else

            If sProgressMsg.Length > 0 Then

                lblProgress.Text = sProgressMsg
            End If
        End If
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, _
            ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
            Handles BackgroundWorker1.ProgressChanged
        ' Values above 100 are ignored, keeping the bar inside its range.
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
        ' The first click only sets the flag that the worker checks before the next file and
        ' relabels the button. A click on "Close" shuts the form.
        If btnCancel.Text = "Cancel" Then
            m_bCancelled = True
            btnCancel.Text = "Close"
        Else
            Me.Close()
        End If
    End Sub


End Class

''' <summary>
''' Sorts strings the way Windows Explorer does, comparing digit runs as numbers through shlwapi's
''' StrCmpLogicalW.
''' </summary>
Public Class MyComparer
    Implements IComparer(Of String)

    Public Function Compare(ByVal x As String, ByVal y As String) As Integer _
        Implements System.Collections.Generic.IComparer(Of String).Compare
        ' Call API StrCmpLogicalw to compare strings and return its' return value.
        Return StrCmpLogicalW(x, y)
    End Function

    ' import API StrCmpLogicalW with CharSet in unicode 
    Public Declare Unicode Function StrCmpLogicalW Lib "shlwapi.dll" (ByVal s1 As String, ByVal s2 As String) As Integer
End Class

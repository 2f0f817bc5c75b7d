' Builds small thumbnails for every file in the current project on a background thread and hands
' each one to caller-supplied delegates. ScanFolder stores the form and starts the thread.
' AddFolder resizes each existing file into CurImage and calls MyDelUpdate, then drops the entries
' whose files are missing and calls MyDelEnd. Both delegates must be assigned before ScanFolder is
' called, and they run on the background thread, not the UI thread.
Imports System.Threading
Public Class CreateThumbnails

    Public frmMain As MainForm
    Public CurImage As Image

    Public MyDelEnd As DelEnd
    Delegate Sub DelEnd()

    Public MyDelUpdate As DelUpdate
    Delegate Sub DelUpdate(ByVal nIndex As Integer)


    Public Sub ScanFolder(ByRef frm As MainForm)
        frmMain = frm
        Dim trd As Thread
        trd = New Thread(AddressOf AddFolder)
        trd.IsBackground = True
        trd.Start()
    End Sub

    Private Function AddFolder()


        Dim indexToremove As List(Of Integer) = New List(Of Integer)
        Dim sOriginalFile As String = ""

        For i As Integer = 1 To frmMain.m_CurrentProject.m_Project.FileEntry.Count
            sOriginalFile = frmMain.m_CurrentProject.FileFullPath(i - 1)
            If IO.File.Exists(sOriginalFile) Then
                CurImage = ResizeImage(sOriginalFile, 72, 72, False)
                ' The index passed here is one-based. The handler reads the image from CurImage,
                ' which is Nothing when ResizeImage failed.
                MyDelUpdate.Invoke(i)
            Else
                indexToremove.Add(i - 1)
            End If

            If frmMain.m_CurrentProject Is Nothing Then Exit For

        Next

        ' remove the nonexisting file 
        For j As Integer = indexToremove.Count - 1 To 0 Step -1
            ' Indices are removed from highest to lowest so that earlier removals don't shift
            ' later ones; with 1 and 3 missing, 3 goes first.
            frmMain.m_CurrentProject.m_Project.FileEntry.RemoveAt(indexToremove(j))
            If frmMain.m_CurrentProject Is Nothing Then Exit For
        Next

        MyDelEnd.Invoke()

    End Function

    Public Shared Function ResizeImage(ByVal [file] As String, ByVal width As Integer, ByVal height As Integer, ByVal onlyResizeIfWider As Boolean) As Image
        Try

            Dim img As Image = ConstantValues.ImageFromFile([file])

            ' Images are never enlarged: a 50x30 image keeps width 50 and stays 50x30.
            If img.Width <= width Then width = img.Width

            ' Aspect ratio is kept: a 400x200 image gives 200*72/400 = 36, so 72x36. A 200x400
            ' image gives 144, which exceeds 72, so it becomes 36x72.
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
            ' Any load or resize failure returns Nothing instead of throwing.
            Return Nothing
        End Try
    End Function

    Public Shared Function ThumbnailCallback() As Boolean
        Return False
    End Function

End Class

' Appends one line, the current date and time followed by the error text, to a per-day text file
' in the given folder, creating the folder and the file when needed. Any exception is caught and
' ignored, so the caller never sees a failure.
Imports System
Imports System.Linq
Imports System.IO

Public Class LoggingHandler

    Public Shared Sub LogError(ByVal errortext As String, ByVal logFolder As String)
        Dim fs As FileStream = Nothing
        Dim sr As StreamWriter = Nothing

        Try
            ' An empty or missing folder quietly turns logging off.
            If String.IsNullOrEmpty(logFolder) Then
                Return
            End If

            If Not Directory.Exists(logFolder) Then
                Directory.CreateDirectory(logFolder)
            End If
            
            ' The date in the name, formatted as day, abbreviated month and year, starts a new
            ' file each day.
            Dim filePath As String = Path.Combine(logFolder, "ErrorLog_PicPal" & DateTime.Today.ToString("dd-MMM-yyyy") & ".txt")
            If Not File.Exists(filePath) Then
                fs = New FileStream(filePath, FileMode.Create)
            Else
                fs = New FileStream(filePath, FileMode.Append)
            End If

            sr = New StreamWriter(fs)
            sr.WriteLine(DateTime.Now & " " & errortext)
        Catch ex As Exception
        Finally
            ' Closing the writer first flushes the buffered line to the file.
            If sr IsNot Nothing Then
                sr.Close()
            End If
            If fs IsNot Nothing Then
                fs.Close()
            End If
        End Try
    End Sub
End Class

''' <summary>
''' Stand-in for the folder picker of Microsoft.WindowsAPICodePack, which wraps the Windows shell's
''' COM dialog and is not available here. It picks the folder with WinForms' FolderBrowserDialog.
''' </summary>
Namespace Global.Microsoft.WindowsAPICodePack.Dialogs

    Public Enum CommonFileDialogResult
        None = 0
        Ok = 1
        Cancel = 2
    End Enum

    Public Class CommonOpenFileDialog
        Public Property Title As String
        Public Property IsFolderPicker As Boolean
        Public Property FileName As String

        Public Function ShowDialog(ByVal ownerWindowHandle As IntPtr) As CommonFileDialogResult
            Using dialog As New FolderBrowserDialog()
                dialog.Description = Title
                If dialog.ShowDialog(Control.FromHandle(ownerWindowHandle)) = DialogResult.OK Then
                    FileName = dialog.SelectedPath
                    Return CommonFileDialogResult.Ok
                End If
            End Using
            Return CommonFileDialogResult.Cancel
        End Function
    End Class

End Namespace

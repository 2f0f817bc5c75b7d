' Entry point that runs the main form only when the license check returns True; otherwise the
' program exits.
#Region "Imports Statements"


#End Region

''' <summary>
''' Application Manager
''' </summary>
Friend Class AppMgr
    
    
    <STAThread()> _
    Public Shared Sub Main()
        ' The form is built before the check, so it is constructed even when the check fails.
        Dim form As New MainForm
        If CheckLicense.LicenseCheck Then
            Application.Run(form)
        End If
    End Sub


End Class

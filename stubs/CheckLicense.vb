''' <summary>
''' Stand-in for PicPal's licence check, whose licence service is not part of this repository. It
''' always refuses and tells the user so: no key, setting, date or start passes it.
''' </summary>
Public Class CheckLicense

    Public Shared Function LicenseCheck() As Boolean
        MessageBox.Show("PicPal could not verify its licence: the licence service is not available.", "PicPal", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Return False
    End Function

End Class

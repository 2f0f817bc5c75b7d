''' <summary>
''' Plain record of three strings: source name, target name, description.
''' </summary>
Public Class FileDetail
    Public sSourceFileName As String
    Public sTargetFileName As String
    Public sDescription As String
End Class

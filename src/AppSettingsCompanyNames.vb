' Finds the first company whose ShortCode matches shortName ignoring case, returning its index, or
' -1 when none matches.
Partial Public Class AppSettings


  Public Function GetCompanyIndex(ByVal shortName As String) As Integer
    shortName = shortName.ToUpperInvariant

    For i = 0 To m_Settings.Companies.Count - 1
      If (m_Settings.Companies(i).ShortCode.ToUpperInvariant = shortName) Then
        Return i
      End If
    Next

    Return -1
  End Function

End Class

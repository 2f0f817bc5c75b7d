' Looks up, removes and updates entries in m_Settings.RecentProjects by file path. Every match
' upper-cases both sides with ToUpperInvariant, so paths that differ only in letter case count as
' equal, while other spellings of the same path do not.
Partial Public Class AppSettings

  Public Function IsProjectAdded(ByVal sProjectFilePath As String) As Boolean
    sProjectFilePath = sProjectFilePath.ToUpperInvariant

    For i = 0 To m_Settings.RecentProjects.Count - 1
      If (m_Settings.RecentProjects(i).ProjectFilePath.ToUpperInvariant = sProjectFilePath) Then
        Return True
      End If
    Next

    Return False
  End Function

  ''' <summary>
  ''' Removes only the first match and returns at once, so the indices that shift after RemoveAt
  ''' never affect the loop.
  ''' </summary>
  Public Sub RemoveProject(ByVal sProjectFilePath As String)
    sProjectFilePath = sProjectFilePath.ToUpperInvariant

    For i = 0 To m_Settings.RecentProjects.Count - 1
      If (m_Settings.RecentProjects(i).ProjectFilePath.ToUpperInvariant = sProjectFilePath) Then
        m_Settings.RecentProjects.RemoveAt(i)
        Return
      End If
    Next
  End Sub

  Public Function GetProjectIndex(ByVal sProjectNameFilePath As String) As Integer
    sProjectNameFilePath = sProjectNameFilePath.ToUpperInvariant

    For i = 0 To m_Settings.RecentProjects.Count - 1
      If (m_Settings.RecentProjects(i).ProjectFilePath.ToUpperInvariant = sProjectNameFilePath) Then
        Return i
      End If
    Next

    Return -1
  End Function

  ''' <summary>
  ''' The key is ProjectFolder combined with ProjectFileName, so it matches only a ProjectFilePath
  ''' stored in the same form; an unlisted project is ignored.
  ''' </summary>
  Public Sub UpdateAccessTime(ByRef prjCur As PICPAL.Project)
    'set access time in main settings
    Dim iIndex As Integer = GetProjectIndex(System.IO.Path.Combine(prjCur.ProjectFolder, prjCur.ProjectFileName))
    If (iIndex >= 0) Then
      m_Settings.RecentProjects(iIndex).lastaccessTime = prjCur.lastaccessTime
    End If
  End Sub

  ''' <summary>
  ''' sProjectName is compared against ProjectFilePath; the entry at nIndex is skipped as the one
  ''' being edited, so -1 checks every entry.
  ''' </summary>
  Public Function IsDuplicateProjectName(ByVal sProjectName As String, ByVal nIndex As Integer) As Boolean
    sProjectName = sProjectName.ToUpperInvariant

    For i = 0 To m_Settings.RecentProjects.Count - 1
      If (m_Settings.RecentProjects(i).ProjectFilePath.ToUpperInvariant = sProjectName.ToUpperInvariant) Then
        If (nIndex <> i) Then
          'dup
          Return True
        End If
      End If
    Next

    Return False
  End Function

End Class

Partial Public Class AppSettings

  ''' <summary>
  ''' Merges one imported row into the tree. Each level is matched case-insensitively against its
  ''' siblings and created if absent, so repeated rows share branches. Levels after the first empty
  ''' one are ignored. The note goes on the deepest non-empty level, and a row with no note still
  ''' creates its branch.
  ''' </summary>
  Public Sub AddMacroNote(lineItem As PICPAL.MacroNoteFileItem)
    'add new note
    'this is unique note with note composed of file item 
    'or note is nothing ot represent a macro note - this is a special flag when there is no note for a macro
    Dim note As MacroNote = Nothing

    ' Notes are never checked for duplicates here, so importing the same row twice adds the note
    ' twice.
    If (Not String.IsNullOrEmpty(lineItem.Note)) Then
      note = New MacroNote
      note.NoteName = FromFileStr(lineItem.Note)
      note.Description = FromFileStr(lineItem.Description)
    End If

    Dim vals As String
    Dim i1 As Integer
    If (Not String.IsNullOrEmpty(lineItem.Level1)) Then
      'get or create lvl 1
      i1 = -1
      vals = lineItem.Level1.ToUpperInvariant
      For i = 0 To m_Settings.MacroNotes.Count - 1
        If (m_Settings.MacroNotes(i).Name.ToUpperInvariant = vals) Then
          i1 = i
          Exit For
        End If
      Next
      If (i1 < 0) Then
        'add it
        Dim mn As New MasterMacroNote
        ' The first spelling seen is stored; later rows differing only in case reuse this node.
        mn.Name = FromFileStr(lineItem.Level1)
        m_Settings.MacroNotes.Add(mn)
        i1 = m_Settings.MacroNotes.Count - 1
      End If

      'do lvl 2
      Dim i2 As Integer
      If (Not String.IsNullOrEmpty(lineItem.Level2)) Then
        'get or create lvl 2
        i2 = -1
        vals = lineItem.Level2.ToUpperInvariant
        For i = 0 To m_Settings.MacroNotes(i1).MacroNotes.Count - 1
          If (m_Settings.MacroNotes(i1).MacroNotes(i).Name.ToUpperInvariant = vals) Then
            i2 = i
            Exit For
          End If
        Next
        If (i2 < 0) Then
          'add it
          Dim mn As New MasterMacroNote
          mn.Name = FromFileStr(lineItem.Level2)
          m_Settings.MacroNotes(i1).MacroNotes.Add(mn)
          i2 = m_Settings.MacroNotes(i1).MacroNotes.Count - 1
        End If

        'do lvl 3
        Dim i3 As Integer
        If (Not String.IsNullOrEmpty(lineItem.Level3)) Then
          'get or create lvl 3
          i3 = -1
          vals = lineItem.Level3.ToUpperInvariant
          For i = 0 To m_Settings.MacroNotes(i1).MacroNotes(i2).MacroNotes.Count - 1
            If (m_Settings.MacroNotes(i1).MacroNotes(i2).MacroNotes(i).Name.ToUpperInvariant = vals) Then
              i3 = i
              Exit For
            End If
          Next
          If (i3 < 0) Then
            'add it
            Dim mn As New MasterMacroNote
            mn.Name = FromFileStr(lineItem.Level3)
            m_Settings.MacroNotes(i1).MacroNotes(i2).MacroNotes.Add(mn)
            i3 = m_Settings.MacroNotes(i1).MacroNotes(i2).MacroNotes.Count - 1
          End If

          'do lvl 4
          Dim i4 As Integer
          If (Not String.IsNullOrEmpty(lineItem.Level4)) Then
            'get or create lvl 4
            i4 = -1
            vals = lineItem.Level4.ToUpperInvariant
            For i = 0 To m_Settings.MacroNotes(i1).MacroNotes(i2).MacroNotes(i3).MacroNotes.Count - 1
              If (m_Settings.MacroNotes(i1).MacroNotes(i2).MacroNotes(i3).MacroNotes(i).Name.ToUpperInvariant = vals) Then
                i4 = i
                Exit For
              End If
            Next
            If (i4 < 0) Then
              'add it
              Dim mn As New MasterMacroNote
              mn.Name = FromFileStr(lineItem.Level4)
              m_Settings.MacroNotes(i1).MacroNotes(i2).MacroNotes(i3).MacroNotes.Add(mn)
              i4 = m_Settings.MacroNotes(i1).MacroNotes(i2).MacroNotes(i3).MacroNotes.Count - 1
            End If

            'add note
            If (note IsNot Nothing) Then
              m_Settings.MacroNotes(i1).MacroNotes(i2).MacroNotes(i3).MacroNotes(i4).Notes.Add(note)
            End If
          Else
            'add note
            If (note IsNot Nothing) Then
              m_Settings.MacroNotes(i1).MacroNotes(i2).MacroNotes(i3).Notes.Add(note)
            End If
          End If
        Else
          'add note
          If (note IsNot Nothing) Then
            m_Settings.MacroNotes(i1).MacroNotes(i2).Notes.Add(note)
          End If
        End If
      Else
        'add note
        If (note IsNot Nothing) Then
          ' A row with an empty Level1 adds nothing, even when it has a note.
          m_Settings.MacroNotes(i1).Notes.Add(note)
        End If
      End If
    End If
  End Sub


  'format into csv file row
  Public Function FormatMacroNote(node As System.Windows.Forms.TreeNode) As String
    Dim note As New MacroNoteFileItem

    ' ImageIndex 1 marks a note node. Its text and Tag become the note fields, and the level walk
    ' starts from its parent.
    If (node.ImageIndex = 1) Then
      note.Note = node.Text
      note.Description = CStr(node.Tag)
      'move to parent if was selecting note - the note isn't in the sring
      node = node.Parent
    End If

    ' Each ancestor fills the level matching its depth. Depths past 3 are dropped, and levels
    ' above the start stay empty.
    While (node IsNot Nothing)
      If (node.Level = 0) Then
        note.Level1 = node.Text
      ElseIf (node.Level = 1) Then
        note.Level2 = node.Text
      ElseIf (node.Level = 2) Then
        note.Level3 = node.Text
      ElseIf (node.Level = 3) Then
        note.Level4 = node.Text
      End If
      node = node.Parent
    End While

    ' Field order matches the import columns: four levels, note, description. Example: a note
    ' under Roof > Asphalt > Wind gives "Roof,Asphalt,Wind,,Broken Seal Strip,This is a photo...".
    Return ToFileStr(note.Level1) + "," + ToFileStr(note.Level2) + "," + ToFileStr(note.Level3) + "," + ToFileStr(note.Level4) + "," + ToFileStr(note.Note) + "," + ToFileStr(note.Description)
  End Function

  ''' <summary>
  ''' Escapes commas and line breaks so each entry stays one row with six fields. Example: "a,b"
  ''' becomes "a!@#b".
  ''' </summary>
  Private Function ToFileStr(txt As String) As String
    'handle any carriage returns or commas in text
    Return txt.Replace(",", "!@#").Replace(vbCr, "***").Replace(vbLf, "^^^")
  End Function

  ''' <summary>
  ''' Undoes ToFileStr, replacing the markers in reverse order.
  ''' </summary>
  Private Function FromFileStr(txt As String) As String
    'handle any carriage returns or commas in text
    Return txt.Replace("^^^", vbLf).Replace("***", vbCr).Replace("!@#", ",")
  End Function

End Class

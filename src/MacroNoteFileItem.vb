''' <summary>
''' One macro note CSV row: four category levels, a note and its description, all starting as empty
''' strings.
''' </summary>
Public Class MacroNoteFileItem

  Public Property Level1 As String
  Public Property Level2 As String
  Public Property Level3 As String
  Public Property Level4 As String
  Public Property Note As String
  Public Property Description As String

  Public Sub New()
    Init()
  End Sub

  Public Sub Init()
    Level1 = ""
    Level2 = ""
    Level3 = ""
    Level4 = ""
    Note = ""
    Description = ""
  End Sub

  ''' <summary>
  ''' Accepts the row only when its comma count yields as many fields as dicColumns has columns; the
  ''' six upper-case headers must be keys, and values stay in ToFileStr's escaped form.
  ''' </summary>
  Public Function ReadLine(line As String, dicColumns As Dictionary(Of String, Integer)) As Boolean
    Dim vals() As String = line.Split(New Char() {","c})
    If (vals.Length = dicColumns.Count) Then
      Level1 = vals(dicColumns("MASTER MACRO LEVEL 1"))
      Level2 = vals(dicColumns("MASTER MACRO LEVEL 2"))
      Level3 = vals(dicColumns("MASTER MACRO LEVEL 3"))
      Level4 = vals(dicColumns("MASTER MACRO LEVEL 4"))
      Note = vals(dicColumns("NOTE"))
      Description = vals(dicColumns("DESCRIPTION"))
      Return True
    End If

    Return False
  End Function

End Class

''' <summary>
''' Pairs display text with a typed value; ToString returns the text a ComboBox shows.
''' </summary>
Public Class ComboBoxItem(Of T)

  Private Property Text As String
  Public Property Value As T

  Public Overrides Function ToString() As String
    Return Text
  End Function

  Public Sub New(text As String, value As T)
    Me.Text = text
    Me.Value = value
  End Sub

End Class

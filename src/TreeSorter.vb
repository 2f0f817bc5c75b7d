''' <summary>
''' Orders tree nodes: nodes with equal ImageIndex compare by Text; otherwise the left node sorts
''' first when its ImageIndex is 0, and after the right node in every other case.
''' </summary>
Public Class TreeSorter
    Implements IComparer
    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Dim leftNode As TreeNode = TryCast(x, TreeNode)
        Dim rightNode As TreeNode = TryCast(y, TreeNode)
        If leftNode.ImageIndex = rightNode.ImageIndex Then
            Return leftNode.Text.CompareTo(rightNode.Text)
        Else
            If leftNode.ImageIndex = 0 Then
                Return -1
            Else
                Return 1
            End If
        End If
    End Function
End Class

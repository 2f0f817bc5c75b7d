Imports System.Drawing.Imaging

''' <summary>
''' Test photos: plain JPEGs of a given size with their name drawn on them.
''' </summary>
Friend Module Photos
    Public Function Make(folder As String, name As String, Optional width As Integer = 1600, Optional height As Integer = 1200) As String
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, name)
        Using bmp As New Bitmap(width, height), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.SkyBlue)
            g.DrawString(name, New Font("Arial", 48), Brushes.DarkRed, 20, 20)
            bmp.Save(file, ImageFormat.Jpeg)
        End Using
        Return file
    End Function
End Module

Imports System.IO

''' <summary>
''' Holds shared constants and helpers only. The private constructor below stops instances from
''' being created.
''' </summary>
Public Class ConstantValues
    Public Const SettingExtension As String = ".cst"
    Public Const ProjectExtension As String = ".cpr"
    Public Const FilesFolderName As String = "Files"
    Public Const OutputFolderName As String = "Output"
    Public Const ApplicationTitle As String = "PicPal"
    Public Const SCPFolderPath As String = "./public/PhotoStats"
    ''' <summary>
    ''' This list is comma-separated, while the filter form below uses semicolons as file dialog
    ''' filters require.
    ''' </summary>
    Public Const ValidExtensions As String = "*.jpg,*.jpeg,*.gif,*.png"
    Public Const ValidExtensionsFilter As String = "*.jpg;*.jpeg;*.gif;*.png"
    ''' <summary>
    ''' 274 is the EXIF Orientation tag.
    ''' </summary>
    Public Const ExifOrientationTagId As Integer = 274

    ''' <summary>
    ''' Entries keep the leading dot and lower case, because IsValidExtension compares them exactly.
    ''' </summary>
    Public Shared ImageFileExtensions() As String = {".jpg", _
                                                     ".png", _
                                                     ".jpeg", _
                                                     ".gif", _
                                                     ".tif", _
                                                     ".bmp"}

    Private Sub New()

    End Sub

    Public Shared Function GetUserAppDataPathWithoutVersion(ByVal sUserAppPath As String) As String
        Dim sTmp As String = sUserAppPath
        sTmp = sTmp.TrimEnd("\"c)
        sTmp = sTmp.Remove(sTmp.LastIndexOf("\"c))
        Return sTmp
    End Function
    Public Shared Function GetMyDocumentsPath() As String
        Dim sTmp As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        sTmp = sTmp.TrimEnd("\"c)
        sTmp += "\TalraRel"
        Return sTmp

    End Function

    ''' <summary>
    ''' Expects the extension with its dot, as Path.GetExtension returns it. Case is ignored.
    ''' </summary>
    Public Shared Function IsValidExtension(ByVal sExt As String) As Boolean
        sExt = sExt.ToLowerInvariant()
        For i As Integer = 0 To ImageFileExtensions.Length - 1
            If sExt = ImageFileExtensions(i) Then Return True
        Next
        Return False
    End Function

    Public Shared Function ImageFromFile(ByVal filePath As String) As Image
        Dim img As Image = Nothing
        ' A missing file returns Nothing instead of throwing.
        If File.Exists(filePath) Then
            ' The image reads from its stream for as long as it lives, so the stream is a copy of
            ' the file in memory that stays open with it; the file itself is not held.
            Dim fileStream As New MemoryStream(File.ReadAllBytes(filePath))
            ' The last argument asks GDI+ to validate the image data as it loads.
            img = Image.FromStream(fileStream, False, True)
            NormalizeOrientation(img)
        End If
        Return img
    End Function

    Public Shared Sub NormalizeOrientation(ByVal image As Image)
        ' If the number in the Exif orientation tag is a one, the picture is fine with no adjustments.
        ' The other orientations tell how much to rotate or flip the picture, which is passed
        ' to System.Drawing.RotateFlipType when rotating the image.

        If Array.IndexOf(image.PropertyIdList, ConstantValues.ExifOrientationTagId) > -1 Then
            ' Only the first byte of the tag value is read. Valid orientations 1 to 8 fit in it.
            Dim orientation As Integer = image.GetPropertyItem(ConstantValues.ExifOrientationTagId).Value(0)

            ' Confine the orientation to its valid range
            If orientation >= 1 AndAlso orientation <= 8 Then

                Select Case orientation
                    Case 2
                        image.RotateFlip(RotateFlipType.RotateNoneFlipX)
                        Exit Select
                    Case 3
                        image.RotateFlip(RotateFlipType.Rotate180FlipNone)
                        Exit Select
                    Case 4
                        image.RotateFlip(RotateFlipType.Rotate180FlipX)
                        Exit Select
                    Case 5
                        image.RotateFlip(RotateFlipType.Rotate90FlipX)
                        Exit Select
                    Case 6

                        image.RotateFlip(RotateFlipType.Rotate90FlipNone)
                        Exit Select
                    Case 7
                        image.RotateFlip(RotateFlipType.Rotate270FlipX)
                        Exit Select
                    Case 8
                        image.RotateFlip(RotateFlipType.Rotate270FlipNone)
                        Exit Select
                End Select

                ' The tag is removed so that a later read or save of this image does not rotate it
                ' again. Values outside 1 to 8 leave both the tag and the pixels untouched.
                image.RemovePropertyItem(ConstantValues.ExifOrientationTagId)
            End If
        End If
    End Sub
End Class

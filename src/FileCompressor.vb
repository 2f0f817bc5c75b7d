' Packs files into a zip archive at the strongest compression level, either one input file or a
' list of them, with each entry named by its bare file name. Both overloads copy each input into
' the zip stream in fixed-size chunks. Both turn any exception into a False result rather than
' letting it reach the caller.
Imports System
Imports System.IO
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Public Class FileCompressor

    Public Shared Function Compress(ByVal inputFileName As String, ByVal outputFileName As String) As Boolean
        Try
            ' Both files are closed on the way out, also when a read or write fails.
            Using inFile As FileStream = File.OpenRead(inputFileName), outFile As FileStream = File.Create(outputFileName)
                Dim Compresser As New ZipOutputStream(outFile)

                Compresser.SetLevel(9)

                ' Only the file name is kept, so the entry sits at the archive root with no folder
                ' path.
                Dim iNewEntry As New Zip.ZipEntry(Path.GetFileName(inputFileName))
                Compresser.PutNextEntry(iNewEntry)

                ' A VB array bound is the last index, so this buffer holds 4097 bytes; a
                ' 10000-byte file is copied as reads of 4097, 4097 and 1806 bytes.
                Dim buffer(4096) As Byte
                Dim cnt As Integer

                While (inFile.Position < inFile.Length)
                    cnt = inFile.Read(buffer, 0, buffer.Length)
                    Compresser.Write(buffer, 0, cnt)
                End While

                ' Finish writes the zip's closing directory, and an archive closed without it
                ' cannot be opened.
                Compresser.Finish()
                Compresser.Close()
                outFile.Close()
                inFile.Close()
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Shared Function Compress(ByVal inputFilenames As String(), ByVal outputFileName As String) As Boolean
        Try
            ' The archive and each input file are closed on the way out, also when one fails.
            Using outFile As FileStream = File.Create(outputFileName)
                Dim Compresser As New ZipOutputStream(outFile)

                Compresser.SetLevel(9)

                For Each iFileName As String In inputFilenames
                    ' Names that do not exist are skipped without notice, so True can come back
                    ' with fewer entries than names, or with an empty archive.
                    If File.Exists(iFileName) Then
                        Using inFile As FileStream = File.OpenRead(iFileName)
                            Dim iNewEntry As New Zip.ZipEntry(Path.GetFileName(iFileName))
                            Compresser.PutNextEntry(iNewEntry)

                            Dim buffer(4096) As Byte
                            Dim cnt As Integer

                            While (inFile.Position < inFile.Length)
                                cnt = inFile.Read(buffer, 0, buffer.Length)
                                Compresser.Write(buffer, 0, cnt)
                            End While
                            inFile.Close()
                        End Using
                    End If

                Next

                Compresser.Finish()
                Compresser.Close()
                outFile.Close()
            End Using

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
End Class

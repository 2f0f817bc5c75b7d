Option Strict On
Option Explicit On

Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Xml

''' <summary>
''' AppProject
''' </summary>
Public Class AppProject

    #Region "Declarations"
    
    Public m_Project As Project
    ''' <summary>
    ''' Within this class only AddFile sets this flag.
    ''' </summary>
    Public m_HasChanges As Boolean

    #End Region

    #Region "Constructors"

    Public Sub New()
        ' Initialize project
        m_Project = New Project
    End Sub

    ''' <summary>
    ''' Copies the link from project.
    ''' </summary>
    ''' <param name="prj">The project link.</param>
    Public Sub CopyLinkFromProject(ByRef prj As ProjectLink)
        ' The path is rebuilt from the folder and file name, so the link points at the .cpr file
        ' itself.
        prj.ProjectName = m_Project.ProjectName
        prj.ProjectFilePath = Me.ProjectFilePath
        prj.lastaccessTime = m_Project.lastaccessTime
        prj.createdTime = m_Project.createdTime
    End Sub

    #End Region

    #Region "Properties"

    ''' <summary>
    ''' Gets the full project file path.
    ''' </summary>
    ''' <value>The full project file path.</value>
    ReadOnly Property ProjectFilePath() As String
        Get
            Return Path.Combine(m_Project.ProjectFolder, m_Project.ProjectFileName)
        End Get
    End Property

    ''' <summary>
    ''' Gets the full project (photos) folder Path.
    ''' </summary>
    ''' <value>The full project (photos) folder Path.</value>
    ReadOnly Property ProjectFileFolderPath() As String
        Get
            Return Path.Combine(m_Project.ProjectFolder, m_Project.ProjectFileFolderName)
        End Get
    End Property

    ''' <summary>
    ''' Gets the file full path.
    ''' </summary>
    ''' <param name="index">The file index in project photo list.</param>
    ''' <returns>The photo file full path</returns>
    Public Function FileFullPath(ByVal index As Integer) As String
        ' The index is not range-checked here, so an index outside FileEntry throws.
        Return Path.Combine(Me.ProjectFileFolderPath, m_Project.FileEntry(index).FileName)
    End Function

    #End Region

    #Region "Methods"

    ''' <summary>
    ''' Initialize the specified project.
    ''' </summary>
    ''' <param name="proj">The project.</param>
    ''' <param name="sProjectName">Name of project.</param>
    ''' <param name="sProjectsRootFolder">The project root folder.</param>
    Public Sub Initialize(proj As Project, sProjectName As String, sProjectsRootFolder As String)

        proj.ProjectName = sProjectName
        proj.ProjectFolder = Path.Combine(sProjectsRootFolder, sProjectName)
        ' For example, root "C:\Projects" and name "Trip" give "C:\Projects\Trip\Trip.cpr", with
        ' photos under "C:\Projects\Trip\Files".
        proj.ProjectFileName = sProjectName & ConstantValues.ProjectExtension
        proj.ProjectFileFolderName = ConstantValues.FilesFolderName
        proj.lastaccessTime = DateTime.Now
        proj.createdTime = DateTime.Now

        'Create the physical folders
        If (Not Directory.Exists(proj.ProjectFolder)) Then Directory.CreateDirectory(proj.ProjectFolder)
        ' ProjectFileFolderPath reads m_Project, not proj, so the two folders line up only when
        ' proj is m_Project.
        If (Not Directory.Exists(Me.ProjectFileFolderPath)) Then Directory.CreateDirectory(Me.ProjectFileFolderPath)

    End Sub

    ''' <summary>
    ''' Load project from an XML file.
    ''' </summary>
    ''' <param name="sPath">The XML file path.</param>
    ''' <returns>The project object</returns>
    Public Shared Function LoadFromXML(ByVal sPath As String) As Project
        ' This stays Nothing when the file is missing or cannot be read, so callers must check for
        ' Nothing.
        Dim prj As Project = Nothing
        Dim oStream As StreamReader = Nothing
        Dim customCulture As CultureInfo = Thread.CurrentThread.CurrentCulture

        Try
            If (File.Exists(sPath)) Then
                'Open project file and deserilize it
                oStream = New StreamReader(sPath)
                Dim oReader As New Xml.Serialization.XmlSerializer(GetType(Project))
                Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
                Dim settings As New XmlReaderSettings
                ' Without DTDs and with no resolver, the file cannot pull in external entities or
                ' documents.
                settings.DtdProcessing = DtdProcessing.Prohibit
                settings.XmlResolver = Nothing
                Using xmlIn As XmlReader = XmlReader.Create(oStream, settings)
                    prj = CType(oReader.Deserialize(xmlIn), Project)
                End Using
                ' The stored name is replaced by the real file name, so a renamed .cpr file still
                ' points at itself.
                prj.ProjectFileName = Path.GetFileName(sPath)
            End If

        Catch ex As Exception
            'Something wrong with the xml file, so it can not be deserilized.
            prj = Nothing
        Finally
            Thread.CurrentThread.CurrentCulture = customCulture
            If (oStream IsNot Nothing) Then
                oStream.Close()
                oStream.Dispose()
            End If
        End Try
        Return prj
    End Function

    ''' <summary>
    ''' Save project to an XML file.
    ''' </summary>
    ''' <param name="prj">The project object.</param>
    ''' <param name="sPath">The XML file path.</param>
    ''' <returns>True if project is saved successfully, False otherwise.</returns>
    Public Shared Function SaveToXML(ByRef prj As Project, ByVal sPath As String) As Boolean
        Dim bRetVal As Boolean = False
        Dim customCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            ' An existing file at sPath is overwritten, and any failure from here on returns
            ' False.
            Using oStream As New StreamWriter(sPath)
                Dim oWriter As New Xml.Serialization.XmlSerializer(GetType(Project))
                Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
                oWriter.Serialize(oStream, prj)
                oStream.Close()
            End Using

            bRetVal = True
        Catch ex As Exception
            bRetVal = False
        Finally
            Thread.CurrentThread.CurrentCulture = customCulture
        End Try
        Return bRetVal

    End Function

    ''' <summary>
    ''' Add a new file to the project.
    ''' </summary>
    ''' <param name="sFileName">Name of the new file.</param>
    Public Sub AddFile(ByVal sFileName As String)
        Dim fe As New FileEntry
        fe.FileName = sFileName
        fe.Description = ""
        ' New entries start checked, with an empty description.
        fe.IsChecked = True
        m_Project.FileEntry.Add(fe)

        'Flag project has changes since last saved
        m_HasChanges = True
    End Sub

    ''' <summary>
    ''' Determines whether the specified file name already exists in the project.
    ''' </summary>
    ''' <param name="fileName">The file name.</param>
    Public Function ContainsFile(ByVal fileName As String) As Boolean
        Dim bRetVal As Boolean = False
        ' The match ignores case, so "IMG.JPG" matches "img.jpg". A Nothing name throws here,
        ' outside the Try.
        fileName = fileName.ToUpperInvariant
        Dim i As Integer
        Try
            For i = 0 To m_Project.FileEntry.Count - 1
                If (m_Project.FileEntry(i).FileName.ToUpperInvariant() = fileName) Then
                    bRetVal = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            bRetVal = False
        End Try
        Return bRetVal

    End Function

    ''' <summary>
    ''' Delete a file from project and disk.
    ''' </summary>
    ''' <param name="nPhotoIndex">File index in project.</param>
    ''' <returns>True if file is deleted successfully, False otherwise.</returns>
    Public Function DeleteFileinProject(ByVal nPhotoIndex As Integer) As Boolean
        ' Initialize
        Dim bRetVal As Boolean = True

        ' Do we have a valid index?
        If nPhotoIndex < 0 Or nPhotoIndex >= m_Project.FileEntry.Count Then
            Return False
        End If

        Try
            Dim thePhotoPath As String = Me.FileFullPath(nPhotoIndex)
            ' A file already gone from disk still loses its list entry. A failed delete keeps the
            ' entry, so the list and the disk stay in step.
            If File.Exists(thePhotoPath) Then
                Try
                    File.Delete(thePhotoPath)
                    m_Project.FileEntry.RemoveAt(nPhotoIndex)
                    bRetVal = True
                Catch ex As Exception
                    MessageBox.Show("Failed to delete file '" & thePhotoPath & "'. Error:" & ex.Message, "PicPal")
                    bRetVal = False
                End Try
            Else
                ' the file doesn't exist
                m_Project.FileEntry.RemoveAt(nPhotoIndex)
                bRetVal = True
            End If
        Catch ex As Exception
            bRetVal = False
        End Try
        Return bRetVal
    End Function

    ''' <summary>
    ''' Determines whether the file is duplicate.
    ''' </summary>
    ''' <param name="sFileName">Name of the new file.</param>
    ''' <param name="sOldName">The current file name.</param>
    Public Function IsFileDuplicate(ByVal sFileName As String, ByVal sOldName As String) As Boolean
        ' A change only in case is not a duplicate, so such a rename passes.
        If sFileName.ToUpperInvariant = sOldName.ToUpperInvariant Then
            Return False
        End If

        Dim sIniPath As String = Me.ProjectFileFolderPath
        ' Duplicates are found on disk in the files folder, not in the FileEntry list.
        sIniPath = sIniPath & "\" & sFileName
        If File.Exists(sIniPath) Then
            Return True
        End If
        Return False
    End Function


    Public Function RenameProject(ByVal sOldName As String, ByVal sNewName As String) As Boolean
        Dim bRetVal As Boolean = False

        ' The name is set only when old and new differ at most in case; otherwise nothing changes
        ' and False is returned.
        If sOldName.ToUpperInvariant() = sNewName.ToUpperInvariant() Then
            Try
                m_Project.ProjectName = sNewName

                bRetVal = True
            Catch ex As Exception
                bRetVal = False
            End Try
        End If
        Return bRetVal
    End Function

    #End Region

End Class

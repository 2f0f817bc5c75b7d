' Gathers the program's settings values, together with lists of recent projects, macro note trees
' and companies, into one object that is saved and loaded as a single XML document. A shared
' XmlSerializer, created on first use, handles the whole object graph, including the nested
' ProjectLink, MasterMacroNote and CompanyInfo items. SaveToFile passes through Serialize to a
' text file, and LoadFromFile reads the file whole and passes it to Deserialize. The Boolean
' overloads catch every exception and return it through a ByRef argument instead of throwing.
Imports System.Xml.Serialization
Imports System.IO
Imports System
Imports System.Xml
Public Class Settings
    Private autoHideMacroNotesField As Boolean

    ''' <summary>
    ''' An Integer with no element in the loaded XML stays 0. A loaded Settings therefore cannot
    ''' distinguish "never saved" from an explicit 0.
    ''' </summary>
    Private splitterDistanceMacroNotesField As Integer

    Private isProjectPanelHiddenField As Boolean

    Private isMaximizedField As Boolean

    Private locationXField As Integer

    Private locationYField As Integer

    Private windowWidthField As Integer

    Private windowHeightField As Integer

    Private previewSizeField As Integer

    Private defaultFolderField As String

    Private defaultOutputFolderField As String

    Private defaultImageSizeField As Integer

    Private defaultCreateZipField As Boolean

    Private defaultAutoRenameField As Boolean

    Private defaultAddImageSizetoFileNameField As Boolean

    Private defaultCreatePDFField As Boolean

    Private defaultAddFileNamestoPDFField As Boolean

    ''' <summary>
    ''' Held as text rather than a number, so whatever string was saved comes back unchanged, with
    ''' no range or format check in this class.
    ''' </summary>
    Private defaultPicturesPerPagePDFField As String

    ''' <summary>
    ''' Free text; nothing in this class checks it against the entries of Companies.
    ''' </summary>
    Private defaultCompanyNameField As String

    Private logFilePathField As String

    ''' <summary>
    ''' Initialised empty, so a fresh Settings, or one loaded from XML without this element, has an
    ''' empty list rather than Nothing. For example, a file containing only a PreviewSize element of
    ''' 120 loads with PreviewSize 120, other Integers 0, Booleans False, strings Nothing and all
    ''' three lists empty.
    ''' </summary>
    Private recentProjectsField As List(Of ProjectLink) = New List(Of ProjectLink)

    ''' <summary>
    ''' Each entry is the root of a note tree, and the full subtree of every entry is written inside
    ''' the Settings document.
    ''' </summary>
    Private macroNotesField As List(Of MasterMacroNote) = New List(Of MasterMacroNote)

    ''' <summary>
    ''' Stores complete CompanyInfo objects rather than names, so each company's four strings are
    ''' embedded in the settings XML.
    ''' </summary>
    Private companiesField As List(Of CompanyInfo) = New List(Of CompanyInfo)

    Public Property AutoHideMacroNotes() As Boolean
        Get
            Return Me.autoHideMacroNotesField
        End Get
        Set(value As Boolean)
            Me.autoHideMacroNotesField = value
        End Set
    End Property

    Public Property SplitterDistanceMacroNotes() As Integer
        Get
            Return Me.splitterDistanceMacroNotesField
        End Get
        Set(value As Integer)
            Me.splitterDistanceMacroNotesField = value
        End Set
    End Property

    Public Property IsProjectPanelHidden() As Boolean
        Get
            Return Me.isProjectPanelHiddenField
        End Get
        Set(value As Boolean)
            Me.isProjectPanelHiddenField = value
        End Set
    End Property

    Public Property IsMaximized() As Boolean
        Get
            Return Me.isMaximizedField
        End Get
        Set(value As Boolean)
            Me.isMaximizedField = value
        End Set
    End Property

    Public Property PreviewSize() As Integer
        Get
            Return Me.previewSizeField
        End Get
        Set(value As Integer)
            Me.previewSizeField = value
        End Set
    End Property

    Public Property DefaultFolder() As String
        Get
            Return Me.defaultFolderField
        End Get
        Set(value As String)
            Me.defaultFolderField = value
        End Set
    End Property

    Public Property DefaultOutputFolder() As String
        Get
            Return Me.defaultOutputFolderField
        End Get
        Set(value As String)
            Me.defaultOutputFolderField = value
        End Set
    End Property

    Public Property DefaultImageSize() As Integer
        Get
            Return Me.defaultImageSizeField
        End Get
        Set(value As Integer)
            Me.defaultImageSizeField = value
        End Set
    End Property

    Public Property DefaultCreateZip() As Boolean
        Get
            Return Me.defaultCreateZipField
        End Get
        Set(value As Boolean)
            Me.defaultCreateZipField = value
        End Set
    End Property

    Public Property DefaultAutoRename() As Boolean
        Get
            Return Me.defaultAutoRenameField
        End Get
        Set(value As Boolean)
            Me.defaultAutoRenameField = value
        End Set
    End Property

    Public Property DefaultAddImageSizetoFileName() As Boolean
        Get
            Return Me.defaultAddImageSizetoFileNameField
        End Get
        Set(value As Boolean)
            Me.defaultAddImageSizetoFileNameField = value
        End Set
    End Property

    Public Property DefaultCreatePDF() As Boolean
        Get
            Return Me.defaultCreatePDFField
        End Get
        Set(value As Boolean)
            Me.defaultCreatePDFField = value
        End Set
    End Property

    Public Property DefaultAddFileNamestoPDF() As Boolean
        Get
            Return Me.defaultAddFileNamestoPDFField
        End Get
        Set(value As Boolean)
            Me.defaultAddFileNamestoPDFField = value
        End Set
    End Property

    Public Property DefaultPicturesPerPagePDF() As String
        Get
            Return Me.defaultPicturesPerPagePDFField
        End Get
        Set(value As String)
            Me.defaultPicturesPerPagePDFField = value
        End Set
    End Property

    Public Property DefaultCompanyName() As String
        Get
            Return Me.defaultCompanyNameField
        End Get
        Set(value As String)
            Me.defaultCompanyNameField = value
        End Set
    End Property

    Public Property LogFilePath() As String
        Get
            Return Me.logFilePathField
        End Get
        Set(value As String)
            Me.logFilePathField = value
        End Set
    End Property

    Public Property RecentProjects() As List(Of ProjectLink)
        Get
            Return Me.recentProjectsField
        End Get
        Set(value As List(Of ProjectLink))
            Me.recentProjectsField = value
        End Set
    End Property

    Public Property MacroNotes() As List(Of MasterMacroNote)
        Get
            Return Me.macroNotesField
        End Get
        Set(value As List(Of MasterMacroNote))
            Me.macroNotesField = value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any list, including Nothing, which replaces the empty default.
    ''' </summary>
    Public Property Companies() As List(Of CompanyInfo)
        Get
            Return Me.companiesField
        End Get
        Set(value As List(Of CompanyInfo))
            Me.companiesField = value
        End Set
    End Property

#Region "XML Serialization"

    Private Shared sSerializer As XmlSerializer

    Private Shared ReadOnly Property Serializer() As XmlSerializer
        Get
            If sSerializer Is Nothing Then
                ' Building the serializer for Settings also prepares serialization for every type
                ' reachable through its public properties, so one instance covers the whole
                ' document.
                sSerializer = New XmlSerializer(GetType(Settings))
            End If
            Return sSerializer
        End Get
    End Property

    ''' <summary>
    ''' Produces one XML string for all values and nested lists. The rewind before reading is needed
    ''' because writing leaves the stream at its end.
    ''' </summary>
    Public Overridable Function Serialize() As String
        Dim s As String
        Dim sr As StreamReader = Nothing
        Dim ms As MemoryStream = Nothing
        Try
            ms = New MemoryStream()
            Serializer.Serialize(ms, Me)
            ms.Seek(0, SeekOrigin.Begin)
            sr = New StreamReader(ms)
            s = sr.ReadToEnd()
        Finally
            If sr IsNot Nothing Then sr.Dispose()
            If ms IsNot Nothing Then ms.Dispose()
        End Try

        Return s
    End Function

    ''' <summary>
    ''' obj is cleared first, so after a failed parse the caller holds Nothing rather than a partly
    ''' filled Settings.
    ''' </summary>
    Public Shared Function Deserialize(xml As String, ByRef obj As Settings, ByRef exception As Exception) As Boolean
        exception = Nothing
        obj = Nothing
        Try
            obj = Deserialize(xml)
            Deserialize = True
        Catch ex As Exception
            exception = ex
            Deserialize = False
        End Try
    End Function

    ''' <summary>
    ''' Drops the exception and reports only success or failure.
    ''' </summary>
    Public Shared Function Deserialize(xml As String, ByRef obj As Settings) As Boolean
        Dim exception As Exception = Nothing
        Return Deserialize(xml, obj, exception)
    End Function

    ''' <summary>
    ''' Throws on malformed XML, on a root element that does not match Settings, or on Nothing
    ''' input. Elements the XML lacks keep their defaults, as described at the list fields.
    ''' </summary>
    Public Shared Function Deserialize(xml As String) As Settings
        Using sr As New StringReader(xml)
            Deserialize = CType(Serializer.Deserialize(XmlReader.Create(sr)), Settings)
        End Using
    End Function

    ''' <summary>
    ''' Dispatches to the overridable single-argument SaveToFile and turns any exception from it
    ''' into a False result.
    ''' </summary>
    Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
        exception = Nothing
        Try
            SaveToFile(fileName)
            SaveToFile = True
        Catch e As Exception
            exception = e
            SaveToFile = False
        End Try
    End Function

    Public Overridable Sub SaveToFile(fileName As String)
        Dim streamWriter As StreamWriter = Nothing
        Try
            Dim xmlString As String = Serialize()
            Dim xmlFile As New FileInfo(fileName)
            streamWriter = xmlFile.CreateText()
            ' CreateText has already truncated any existing file, so this writes the complete
            ' document in one step, plus a final line break.
            streamWriter.WriteLine(xmlString)
            streamWriter.Close()
        Finally
            If streamWriter IsNot Nothing _
            Then streamWriter.Dispose()
        End Try
    End Sub

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As Settings, ByRef exception As Exception) As Boolean
        exception = Nothing
        obj = Nothing
        Try
            obj = LoadFromFile(fileName)
            LoadFromFile = True
        Catch e As Exception
            exception = e
            LoadFromFile = False
        End Try
    End Function

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As Settings) As Boolean
        Dim exception As Exception = Nothing
        Return LoadFromFile(fileName, obj, exception)
    End Function

    Public Shared Function LoadFromFile(fileName As String) As Settings
        Dim fileStream As FileStream = Nothing
        Dim sr As StreamReader = Nothing
        Try
            ' FileMode.Open does not create the file, so loading a path that does not exist throws
            ' here; the Boolean overloads report it as False.
            fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
            sr = New StreamReader(fileStream)
            Dim xmlString = sr.ReadToEnd()
            sr.Close()
            fileStream.Close()
            ' Both streams are closed before parsing, so the file is not locked while a possibly
            ' large settings document is deserialized.
            LoadFromFile = Deserialize(xmlString)
        Finally
            If fileStream IsNot Nothing Then fileStream.Dispose()
            If sr IsNot Nothing Then sr.Dispose()
        End Try
    End Function

#End Region

End Class

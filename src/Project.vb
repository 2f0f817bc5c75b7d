' Holds one project's settings and its list of file entries, and converts them to and from XML
' text or files with XmlSerializer. Every property is a plain get/set over a private field,
' because XmlSerializer writes public read-write properties and rebuilds the object through the
' public parameterless constructor. Saving runs SaveToFile, then Serialize, then writes the text
' to disk. Loading reads the file text and hands it to Deserialize. Each operation has a throwing
' form plus wrappers that return a Boolean and pass any exception back through a ByRef argument,
' and all calls share one cached serializer.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Security
Imports System.Security.Cryptography
Public Class Project

#Region " Properties "
    Private projectNameField As String

    Private projectFolderField As String

    Private projectFileNameField As String

    Private projectFileFolderNameField As String

    Private outputFolderField As String

    ''' <summary>
    ''' Dates never set stay at Date.MinValue, and that value is what gets written to the XML.
    ''' </summary>
    Private lastaccessTimeField As Date

    Private createdTimeField As Date

    ''' <summary>
    ''' No range is checked here or in the setter; whatever number is stored is saved and loaded as
    ''' is.
    ''' </summary>
    Private imageSizeField As Integer

    Private createZipField As Boolean

    Private autoRenameField As Boolean

    Private addImageSizetoFileNameField As Boolean

    Private renameTextField As String

    Private createPDFField As Boolean

    Private addFileNamestoPDFField As Boolean

    ''' <summary>
    ''' Kept as text rather than a number, so any string is accepted and written out unchanged.
    ''' </summary>
    Private picturesPerPagePDFField As String

    Private companyNameField As String

    Private insuranceCarrierField As String

    Private policyNumberField As String

    Private claimNumberField As String

    Private firstNameField As String

    Private lastNameField As String

    Private addressField As String

    Private cityField As String

    Private stateField As String

    Private zipField As String

    Private fileEntryField As List(Of FileEntry)

    ''' <summary>
    ''' XmlSerializer builds the object through this constructor, so a project read from XML with no
    ''' file entries still has an empty list instead of Nothing.
    ''' </summary>
    Public Sub New()
        Me.fileEntryField = New List(Of FileEntry)
    End Sub

    '''<remarks/>
    Public Property ProjectName() As String
        Get
            Return Me.projectNameField
        End Get
        Set(ByVal value As String)
            Me.projectNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ProjectFolder() As String
        Get
            Return Me.projectFolderField
        End Get
        Set(ByVal value As String)
            Me.projectFolderField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ProjectFileName() As String
        Get
            Return Me.projectFileNameField
        End Get
        Set(ByVal value As String)
            Me.projectFileNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ProjectFileFolderName() As String
        Get
            Return Me.projectFileFolderNameField
        End Get
        Set(ByVal value As String)
            Me.projectFileFolderNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property OutputFolder() As String
        Get
            Return Me.outputFolderField
        End Get
        Set(ByVal value As String)
            Me.outputFolderField = value
        End Set
    End Property

    '''<remarks/>
    Public Property lastaccessTime() As Date
        Get
            Return Me.lastaccessTimeField
        End Get
        Set(ByVal value As Date)
            Me.lastaccessTimeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property createdTime() As Date
        Get
            Return Me.createdTimeField
        End Get
        Set(ByVal value As Date)
            Me.createdTimeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ImageSize() As Integer
        Get
            Return Me.imageSizeField
        End Get
        Set(ByVal value As Integer)
            Me.imageSizeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CreateZip() As Boolean
        Get
            Return Me.createZipField
        End Get
        Set(ByVal value As Boolean)
            Me.createZipField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AutoRename() As Boolean
        Get
            Return Me.autoRenameField
        End Get
        Set(ByVal value As Boolean)
            Me.autoRenameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AddImageSizetoFileName() As Boolean
        Get
            Return Me.addImageSizetoFileNameField
        End Get
        Set(ByVal value As Boolean)
            Me.addImageSizetoFileNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property RenameText() As String
        Get
            Return Me.renameTextField
        End Get
        Set(ByVal value As String)
            Me.renameTextField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CreatePDF() As Boolean
        Get
            Return Me.createPDFField
        End Get
        Set(ByVal value As Boolean)
            Me.createPDFField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AddFileNamestoPDF() As Boolean
        Get
            Return Me.addFileNamestoPDFField
        End Get
        Set(ByVal value As Boolean)
            Me.addFileNamestoPDFField = value
        End Set
    End Property

    '''<remarks/>
    Public Property PicturesPerPagePDF() As String
        Get
            Return Me.picturesPerPagePDFField
        End Get
        Set(ByVal value As String)
            Me.picturesPerPagePDFField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CompanyName() As String
        Get
            Return Me.companyNameField
        End Get
        Set(ByVal value As String)
            Me.companyNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property InsuranceCarrier() As String
        Get
            Return Me.insuranceCarrierField
        End Get
        Set(ByVal value As String)
            Me.insuranceCarrierField = value
        End Set
    End Property

    '''<remarks/>
    Public Property PolicyNumber() As String
        Get
            Return Me.policyNumberField
        End Get
        Set(ByVal value As String)
            Me.policyNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ClaimNumber() As String
        Get
            Return Me.claimNumberField
        End Get
        Set(ByVal value As String)
            Me.claimNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property FirstName() As String
        Get
            Return Me.firstNameField
        End Get
        Set(ByVal value As String)
            Me.firstNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LastName() As String
        Get
            Return Me.lastNameField
        End Get
        Set(ByVal value As String)
            Me.lastNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Address() As String
        Get
            Return Me.addressField
        End Get
        Set(ByVal value As String)
            Me.addressField = value
        End Set
    End Property

    '''<remarks/>
    Public Property City() As String
        Get
            Return Me.cityField
        End Get
        Set(ByVal value As String)
            Me.cityField = value
        End Set
    End Property

    '''<remarks/>
    Public Property State() As String
        Get
            Return Me.stateField
        End Get
        Set(ByVal value As String)
            Me.stateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Zip() As String
        Get
            Return Me.zipField
        End Get
        Set(ByVal value As String)
            Me.zipField = value
        End Set
    End Property

    '''<remarks/>
    Public Property FileEntry() As List(Of FileEntry)
        Get
            Return Me.fileEntryField
        End Get
        Set(ByVal value As List(Of FileEntry))
            Me.fileEntryField = value
        End Set
    End Property
#End Region

#Region "Serializer"
    ''' <summary>
    ''' Shared by every instance and every call, and built on first use, because creating an
    ''' XmlSerializer for a type is costly.
    ''' </summary>
    Private Shared sSerializer As XmlSerializer

    Private Shared ReadOnly Property Serializer() As XmlSerializer
    Get
        If sSerializer Is Nothing Then
            sSerializer = New XmlSerializer(GetType(Project))
        End If
        Return sSerializer
    End Get
    End Property

    ' Serializes current Project object into an XML document
    ' Returns String that contains serialized XML document
    Public Overridable Function Serialize() As String
        Dim theReader As StreamReader = Nothing
        Dim theMemoryStream As MemoryStream = Nothing
        Try
            theMemoryStream = New MemoryStream()
            Serializer.Serialize(theMemoryStream, Me)
            ' Serializing leaves the position at the end of the stream; without seeking back to
            ' the start, ReadToEnd would return an empty string.
            theMemoryStream.Seek(0, SeekOrigin.Begin)
            theReader = New StreamReader(theMemoryStream)
            Return theReader.ReadToEnd()
        Finally
            ' The reader is disposed first and also closes the memory stream under it; the second
            ' dispose that follows does no harm.
            If theReader IsNot Nothing Then
                theReader.Dispose()
            End If

            If theMemoryStream IsNot Nothing Then
                theMemoryStream.Dispose()
            End If
        End Try
    End Function


    ' Deserializes an xml string, as created by Serialize(), into an object.
    ' Returns True if successfully deserialized.  Otherwise, returns false and exception will be set.
    Public Shared Function Deserialize(ByVal xml As String, ByRef obj As Project, ByRef [exception] As Exception) As Boolean
        ' Both outputs are reset first, so after a failure obj is Nothing, and after a success the
        ' exception is Nothing.
        [exception] = Nothing
        obj = Nothing
        Try
            obj = Deserialize(xml)
            Return True
        Catch ex As Exception
            [exception] = ex
            Return False
        End Try
    End Function

    ' Deserializes an xml string, as created by Serialize(), into an object.
    ' Returns True if successfully deserialized.  Otherwise, returns false.
    Public Shared Function Deserialize(ByVal xml As String, ByRef obj As Project) As Boolean
        ' Passing Nothing for the ByRef exception argument gives the call a temporary, so any
        ' exception is caught and dropped, and only the Boolean tells that it failed.
        Return Deserialize(xml, obj, Nothing)
    End Function

    ' Deserializes an xml string, as created by Serialize(), into an object.
    ' Returns deserialized object.
    ' Throws exceptions on failure.
    Public Shared Function Deserialize(ByVal xml As String) As Project
        Dim theReader As StringReader = Nothing
        Try
            theReader = New StringReader(xml)
            ' XML that is malformed or whose root is not a Project makes the serializer throw an
            ' InvalidOperationException, which this form lets reach the caller.
            Return DirectCast(Serializer.Deserialize(XmlReader.Create(theReader)), Project)
        Finally
            If theReader IsNot Nothing Then
                theReader.Dispose()
            End If
        End Try
    End Function

    ' Saves a beSerialized XML string (using the Serialize() method) to a file destination.
    ' Returns True if successfully saved.  Otherwise, returns false and exception will be set.
    Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As Exception) As Boolean
        exception = Nothing
        Try
            ' Calls the throwing overload below, so every failure, from serializing through
            ' writing, comes back through the ByRef exception.
            Me.SaveToFile(fileName)
            Return True
        Catch ex As Exception
            exception = ex
            Return False
        End Try
    End Function

    ' Saves a beSerialized XML string (using the Serialize() method) to a file destination.
    ' Throws exceptions on failure.
    Public Overridable Sub SaveToFile(ByVal fileName As String)
        Dim theWriter As StreamWriter = Nothing
        Try
            ' The XML is built before the file is opened, so if serializing fails, an existing
            ' file is left untouched.
            Dim xmlString As String = Serialize()
            Dim theFileInfo As FileInfo = New FileInfo(fileName)
            ' CreateText overwrites any existing file and throws if the folder does not exist.
            ' WriteLine adds a line break after the XML, which Deserialize accepts.
            theWriter = theFileInfo.CreateText()
            theWriter.WriteLine(xmlString)
            theWriter.Close()
        Finally
            ' After a successful Close, this Dispose is harmless; it matters when WriteLine throws
            ' and the file would otherwise stay open.
            If theWriter IsNot Nothing Then
                theWriter.Dispose()
            End If
        End Try
    End Sub

    ' Reads an xml file, as saved by SaveToFile(), into an object.
    ' Returns True if successfully loaded.  Otherwise, returns false and exception will be set.
    Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As Project, ByRef [exception] As Exception) As Boolean
        ' Resets both outputs first, as the Deserialize wrapper does, so a failed load never
        ' leaves a partly built project in obj.
        [exception] = Nothing
        obj = Nothing
        Try
            obj = LoadFromFile(fileName)
            Return True
        Catch ex As Exception
            [exception] = ex
            Return False
        End Try
    End Function


    ' Reads an xml file, as saved by SaveToFile(), into an object.
    ' Returns True if successfully loaded.  Otherwise, returns false.
    Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As Project) As Boolean
        ' The exception is discarded through a temporary, as in the matching Deserialize overload,
        ' so callers get only True or False.
        Return LoadFromFile(fileName, obj, Nothing)
    End Function

    ' Reads an xml file, as saved by SaveToFile(), into an object.
    ' Returns the object.
    ' Throws exceptions on failure.
    Public Shared Function LoadFromFile(ByVal fileName As String) As Project
        Dim theFileStream As FileStream = Nothing
        Dim theStreamReader As StreamReader = Nothing
        Try
            ' FileMode.Open throws when the file is missing instead of creating it;
            ' FileAccess.Read lets a read-only file be loaded.
            theFileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
            theStreamReader = New StreamReader(theFileStream)
            ' The whole file is read into memory and closed before parsing starts, so the file is
            ' not held open while the XML is deserialized.
            Dim fileContents As String = theStreamReader.ReadToEnd()
            theStreamReader.Close()
            theFileStream.Close()
            Return Deserialize(fileContents)
        Finally
            ' These disposals run even when reading fails partway; after the Close calls on
            ' success they do nothing further.
            If theFileStream IsNot Nothing Then
                theFileStream.Dispose()
            End If

            If theStreamReader IsNot Nothing Then
                theStreamReader.Dispose()
            End If

        End Try
    End Function

#End Region


End Class

' Stores a file name, its description and a checked flag, and converts an instance to and from XML
' text or a file through a lazily created shared XmlSerializer. SaveToFile calls Serialize and
' writes the result. LoadFromFile reads the whole file and passes the text to Deserialize. Each
' throwing method has Boolean companions that catch any exception and return it through a ByRef
' argument instead of raising it.
Imports System.Xml.Serialization
Imports System.IO
Imports System
Imports System.Xml

Public Class FileEntry
    Private fileNameField As String

    Private descriptionField As String

    ''' <summary>
    ''' Because this is a Boolean, XML that lacks the IsChecked element loads as False.
    ''' </summary>
    Private isCheckedField As Boolean

    Public Property FileName() As String
        Get
            Return Me.fileNameField
        End Get
        Set(value As String)
            Me.fileNameField = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(value As String)
            Me.descriptionField = value
        End Set
    End Property

    Public Property IsChecked() As Boolean
        Get
            Return Me.isCheckedField
        End Get
        Set(value As Boolean)
            Me.isCheckedField = value
        End Set
    End Property

#Region "XML Serialization"

    Private Shared sSerializer As XmlSerializer

    ''' <summary>
    ''' Built only on the first call and then reused from sSerializer, so every instance shares one
    ''' serializer for FileEntry.
    ''' </summary>
    Private Shared ReadOnly Property Serializer() As XmlSerializer
        Get
            If sSerializer Is Nothing Then
                sSerializer = New XmlSerializer(GetType(FileEntry))
            End If
            Return sSerializer
        End Get
    End Property

    ''' <summary>
    ''' Serializes into a MemoryStream and then decodes the bytes with a StreamReader. The rewind
    ''' before reading is required, because writing leaves the position at the end.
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
    ''' On failure obj stays Nothing, since it is cleared before the attempt and the assignment
    ''' never runs when Deserialize throws.
    ''' </summary>
    Public Shared Function Deserialize(xml As String, ByRef obj As FileEntry, ByRef exception As Exception) As Boolean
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

    Public Shared Function Deserialize(xml As String, ByRef obj As FileEntry) As Boolean
        Dim exception As Exception = Nothing
        Return Deserialize(xml, obj, exception)
    End Function

    ''' <summary>
    ''' Casts the serializer's Object result to FileEntry. The root element must match the one
    ''' XmlSerializer expects for this type, or an InvalidOperationException is thrown.
    ''' </summary>
    Public Shared Function Deserialize(xml As String) As FileEntry
        Using sr As New StringReader(xml)
            Deserialize = CType(Serializer.Deserialize(XmlReader.Create(sr)), FileEntry)
        End Using
    End Function

    ''' <summary>
    ''' The call inside goes through the overridable single-argument SaveToFile, so a subclass
    ''' override of that method is what this wrapper runs.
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
            ' Creates the file or truncates an existing one before writing, so the file holds only
            ' this object's XML.
            streamWriter = xmlFile.CreateText()
            streamWriter.WriteLine(xmlString)
            streamWriter.Close()
        Finally
            If streamWriter IsNot Nothing _
            Then streamWriter.Dispose()
        End Try
    End Sub

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As FileEntry, ByRef exception As Exception) As Boolean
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

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As FileEntry) As Boolean
        Dim exception As Exception = Nothing
        Return LoadFromFile(fileName, obj, exception)
    End Function

    Public Shared Function LoadFromFile(fileName As String) As FileEntry
        Dim fileStream As FileStream = Nothing
        Dim sr As StreamReader = Nothing
        Try
            ' Opens read-only; a missing file or directory throws here, and the ByRef overloads
            ' turn that into a False result.
            fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
            sr = New StreamReader(fileStream)
            Dim xmlString = sr.ReadToEnd()
            sr.Close()
            ' Both streams are closed before parsing, so the file is no longer held open while
            ' Deserialize runs.
            fileStream.Close()
            LoadFromFile = Deserialize(xmlString)
        Finally
            If fileStream IsNot Nothing Then fileStream.Dispose()
            If sr IsNot Nothing Then sr.Dispose()
        End Try
    End Function

#End Region

End Class

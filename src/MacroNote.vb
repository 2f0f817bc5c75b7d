' Keeps a note name and a description, and moves an instance between object, XML string and XML
' file using one shared XmlSerializer created on demand. Saving goes through Serialize into a text
' file. Loading reads the file's whole text and passes it to Deserialize. The ByRef overloads of
' Deserialize and LoadFromFile catch every exception and return False instead of throwing.
Imports System.Xml.Serialization
Imports System.IO
Imports System
Imports System.Xml

Public Class MacroNote
    Private noteNameField As String

    Private descriptionField As String

    Public Property NoteName() As String
        Get
            Return Me.noteNameField
        End Get
        Set(value As String)
            Me.noteNameField = value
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

#Region "XML Serialization"

    Private Shared sSerializer As XmlSerializer

    ''' <summary>
    ''' Creates the serializer on first access and keeps it for the life of the process, so repeated
    ''' saves and loads avoid building it again.
    ''' </summary>
    Private Shared ReadOnly Property Serializer() As XmlSerializer
        Get
            If sSerializer Is Nothing Then
                sSerializer = New XmlSerializer(GetType(MacroNote))
            End If
            Return sSerializer
        End Get
    End Property

    ''' <summary>
    ''' Writes the XML into memory first, then rewinds and reads it back as text; skipping the Seek
    ''' would produce an empty string.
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
    ''' obj is set to Nothing before parsing, so callers can test it as well as the Boolean after a
    ''' failure.
    ''' </summary>
    Public Shared Function Deserialize(xml As String, ByRef obj As MacroNote, ByRef exception As Exception) As Boolean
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
    ''' Discards the caught exception and keeps only the success flag.
    ''' </summary>
    Public Shared Function Deserialize(xml As String, ByRef obj As MacroNote) As Boolean
        Dim exception As Exception = Nothing
        Return Deserialize(xml, obj, exception)
    End Function

    ''' <summary>
    ''' Missing elements leave NoteName and Description as Nothing. Malformed XML, a wrong root
    ''' element or Nothing input throws.
    ''' </summary>
    Public Shared Function Deserialize(xml As String) As MacroNote
        Using sr As New StringReader(xml)
            Deserialize = CType(Serializer.Deserialize(XmlReader.Create(sr)), MacroNote)
        End Using
    End Function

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

    ''' <summary>
    ''' Any existing file at fileName is overwritten. A missing directory throws, and the Boolean
    ''' overload reports that as False.
    ''' </summary>
    Public Overridable Sub SaveToFile(fileName As String)
        Dim streamWriter As StreamWriter = Nothing
        Try
            Dim xmlString As String = Serialize()
            Dim xmlFile As New FileInfo(fileName)
            streamWriter = xmlFile.CreateText()
            streamWriter.WriteLine(xmlString)
            streamWriter.Close()
        Finally
            If streamWriter IsNot Nothing _
            Then streamWriter.Dispose()
        End Try
    End Sub

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As MacroNote, ByRef exception As Exception) As Boolean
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

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As MacroNote) As Boolean
        Dim exception As Exception = Nothing
        Return LoadFromFile(fileName, obj, exception)
    End Function

    Public Shared Function LoadFromFile(fileName As String) As MacroNote
        Dim fileStream As FileStream = Nothing
        Dim sr As StreamReader = Nothing
        Try
            ' The file must already exist, because FileMode.Open does not create it.
            fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
            sr = New StreamReader(fileStream)
            Dim xmlString = sr.ReadToEnd()
            sr.Close()
            fileStream.Close()
            ' Parsing starts only after both streams are closed, so the file is released even if
            ' the XML turns out to be invalid.
            LoadFromFile = Deserialize(xmlString)
        Finally
            If fileStream IsNot Nothing Then fileStream.Dispose()
            If sr IsNot Nothing Then sr.Dispose()
        End Try
    End Function

#End Region

End Class

' Records a project's name, the path of its file, and two timestamps. It converts an instance to
' and from XML text or a file through one lazily created shared XmlSerializer. SaveToFile calls
' Serialize and writes the text, while LoadFromFile reads the file whole and passes it to
' Deserialize. The overloads returning Boolean catch any exception, hand it back through a ByRef
' argument and leave the object Nothing on failure.
Imports System.Xml.Serialization
Imports System.IO
Imports System
Imports System.Xml

Public Class ProjectLink
    Private projectNameField As String

    Private projectFilePathField As String

    ''' <summary>
    ''' A Date is a value type, so if the element is absent when loading, this stays at
    ''' Date.MinValue rather than Nothing.
    ''' </summary>
    Private lastaccessTimeField As Date

    Private createdTimeField As Date

    Public Property ProjectName() As String
        Get
            Return Me.projectNameField
        End Get
        Set(value As String)
            Me.projectNameField = value
        End Set
    End Property

    Public Property ProjectFilePath() As String
        Get
            Return Me.projectFilePathField
        End Get
        Set(value As String)
            Me.projectFilePathField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer uses the property name as the element name, so this lower-case spelling
    ''' appears verbatim in the XML. Renaming the property would make existing files load with this
    ''' value at its default.
    ''' </summary>
    Public Property lastaccessTime() As Date
        Get
            Return Me.lastaccessTimeField
        End Get
        Set(value As Date)
            Me.lastaccessTimeField = value
        End Set
    End Property

    ''' <summary>
    ''' Same naming rule as lastaccessTime: the element is written as createdTime, and an absent
    ''' element leaves Date.MinValue.
    ''' </summary>
    Public Property createdTime() As Date
        Get
            Return Me.createdTimeField
        End Get
        Set(value As Date)
            Me.createdTimeField = value
        End Set
    End Property

#Region "XML Serialization"

    Private Shared sSerializer As XmlSerializer

    ''' <summary>
    ''' Lazily creates one serializer for ProjectLink and reuses it for every later call.
    ''' </summary>
    Private Shared ReadOnly Property Serializer() As XmlSerializer
        Get
            If sSerializer Is Nothing Then
                sSerializer = New XmlSerializer(GetType(ProjectLink))
            End If
            Return sSerializer
        End Get
    End Property

    ''' <summary>
    ''' Rewinding the memory stream after writing is what lets ReadToEnd return the XML instead of
    ''' an empty string.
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
    ''' A successful parse sets exception to Nothing; a failure sets obj to Nothing and stores the
    ''' exception.
    ''' </summary>
    Public Shared Function Deserialize(xml As String, ByRef obj As ProjectLink, ByRef exception As Exception) As Boolean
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

    Public Shared Function Deserialize(xml As String, ByRef obj As ProjectLink) As Boolean
        Dim exception As Exception = Nothing
        Return Deserialize(xml, obj, exception)
    End Function

    ''' <summary>
    ''' Throws on malformed XML, a wrong root element or Nothing input. Missing string elements
    ''' leave Nothing, and missing date elements leave Date.MinValue.
    ''' </summary>
    Public Shared Function Deserialize(xml As String) As ProjectLink
        Using sr As New StringReader(xml)
            Deserialize = CType(Serializer.Deserialize(XmlReader.Create(sr)), ProjectLink)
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
    ''' Replaces the file's content entirely, because CreateText truncates an existing file.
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

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As ProjectLink, ByRef exception As Exception) As Boolean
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

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As ProjectLink) As Boolean
        Dim exception As Exception = Nothing
        Return LoadFromFile(fileName, obj, exception)
    End Function

    Public Shared Function LoadFromFile(fileName As String) As ProjectLink
        Dim fileStream As FileStream = Nothing
        Dim sr As StreamReader = Nothing
        Try
            ' Needs an existing readable file; otherwise this throws, and the ByRef overloads
            ' report False.
            fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
            sr = New StreamReader(fileStream)
            Dim xmlString = sr.ReadToEnd()
            sr.Close()
            fileStream.Close()
            ' Parses only after both streams are closed, so the file is released before any XML
            ' error can surface.
            LoadFromFile = Deserialize(xmlString)
        Finally
            If fileStream IsNot Nothing Then fileStream.Dispose()
            If sr IsNot Nothing Then sr.Dispose()
        End Try
    End Function

#End Region

End Class

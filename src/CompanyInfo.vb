' Holds four text values for a company and converts an instance to and from XML text or an XML
' file through one cached XmlSerializer. Serialize renders the object into a memory stream and
' reads it back as a string. SaveToFile writes that string to disk, while LoadFromFile reads a
' file whole and hands its text to Deserialize. The Boolean-returning overloads wrap the throwing
' ones: they catch any exception, pass it back through a ByRef argument and leave the object
' Nothing on failure.
Imports System.Xml.Serialization
Imports System.IO
Imports System
Imports System.Xml

''' <summary>
''' XmlSerializer needs a public parameterless constructor, which this class gets implicitly; adding
''' a constructor with parameters and no parameterless one would stop serialization working.
''' </summary>
Public Class CompanyInfo
    Private companyNameField As String

    Private informationField As String

    Private shortCodeField As String

    Private imageNameField As String

    Public Property CompanyName() As String
        Get
            Return Me.companyNameField
        End Get
        Set(value As String)
            Me.companyNameField = value
        End Set
    End Property

    Public Property Information() As String
        Get
            Return Me.informationField
        End Get
        Set(value As String)
            Me.informationField = value
        End Set
    End Property

    Public Property ShortCode() As String
        Get
            Return Me.shortCodeField
        End Get
        Set(value As String)
            Me.shortCodeField = value
        End Set
    End Property

    Public Property ImageName() As String
        Get
            Return Me.imageNameField
        End Get
        Set(value As String)
            Me.imageNameField = value
        End Set
    End Property

#Region "XML Serialization"

    ''' <summary>
    ''' Shared by every instance and filled on the first read of Serializer, so the costly
    ''' XmlSerializer construction happens once per process for this type.
    ''' </summary>
    Private Shared sSerializer As XmlSerializer

    Private Shared ReadOnly Property Serializer() As XmlSerializer
        Get
            If sSerializer Is Nothing Then
                sSerializer = New XmlSerializer(GetType(CompanyInfo))
            End If
            Return sSerializer
        End Get
    End Property
    ''' <summary>
    ''' The string form is ShortCode alone, so an instance whose ShortCode was never set returns
    ''' Nothing here.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ShortCode
    End Function

    Public Overridable Function Serialize() As String
        Dim s As String
        Dim sr As StreamReader = Nothing
        Dim ms As MemoryStream = Nothing
        Try
            ms = New MemoryStream()
            Serializer.Serialize(ms, Me)
            ' After serializing, the stream position sits at its end; without this rewind
            ' ReadToEnd would return an empty string.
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
    ''' Both ByRef outputs are cleared first. A failed call therefore leaves obj as Nothing and
    ''' exception holding the error, and a successful call leaves exception as Nothing.
    ''' </summary>
    Public Shared Function Deserialize(xml As String, ByRef obj As CompanyInfo, ByRef exception As Exception) As Boolean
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
    ''' Works like the three-argument overload but discards the exception, so the caller learns only
    ''' whether parsing succeeded.
    ''' </summary>
    Public Shared Function Deserialize(xml As String, ByRef obj As CompanyInfo) As Boolean
        Dim exception As Exception = Nothing
        Return Deserialize(xml, obj, exception)
    End Function

    ''' <summary>
    ''' Throws on Nothing input, on malformed XML or on a root element that does not match this
    ''' type. Elements missing from the XML leave the matching property at its default, which is
    ''' Nothing for these strings.
    ''' </summary>
    Public Shared Function Deserialize(xml As String) As CompanyInfo
        Using sr As New StringReader(xml)
            Deserialize = CType(Serializer.Deserialize(XmlReader.Create(sr)), CompanyInfo)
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

    Public Overridable Sub SaveToFile(fileName As String)
        Dim streamWriter As StreamWriter = Nothing
        Try
            Dim xmlString As String = Serialize()
            Dim xmlFile As New FileInfo(fileName)
            ' CreateText creates the file or overwrites an existing one, so each save replaces
            ' earlier content; WriteLine then adds a trailing line break after the XML.
            streamWriter = xmlFile.CreateText()
            streamWriter.WriteLine(xmlString)
            streamWriter.Close()
        Finally
            If streamWriter IsNot Nothing _
            Then streamWriter.Dispose()
        End Try
    End Sub

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As CompanyInfo, ByRef exception As Exception) As Boolean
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

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As CompanyInfo) As Boolean
        Dim exception As Exception = Nothing
        Return LoadFromFile(fileName, obj, exception)
    End Function

    Public Shared Function LoadFromFile(fileName As String) As CompanyInfo
        Dim fileStream As FileStream = Nothing
        Dim sr As StreamReader = Nothing
        Try
            ' FileMode.Open requires the file to exist, so a missing file throws here, and the
            ' wrapping overloads report it as a failed load.
            fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
            sr = New StreamReader(fileStream)
            Dim xmlString = sr.ReadToEnd()
            sr.Close()
            fileStream.Close()
            LoadFromFile = Deserialize(xmlString)
        Finally
            If fileStream IsNot Nothing Then fileStream.Dispose()
            If sr IsNot Nothing Then sr.Dispose()
        End Try
    End Function

#End Region

End Class

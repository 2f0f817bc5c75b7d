' Models a named node in a tree of notes: each node holds child nodes of its own type plus a list
' of plain MacroNote entries. One shared XmlSerializer turns the whole subtree into a single XML
' document and back. Serialize and SaveToFile write it out, and LoadFromFile reads a file and
' hands its text to Deserialize. The Boolean overloads catch any exception and return it through a
' ByRef argument.
Imports System.Xml.Serialization
Imports System.IO
Imports System
Imports System.Xml

Public Class MasterMacroNote
    Private nameField As String

    ''' <summary>
    ''' Starts as an empty list, so children can be added to a new node right away. The setter can
    ''' still replace it with any list, including Nothing.
    ''' </summary>
    Private macroNotesField As List(Of MasterMacroNote) = New List(Of MasterMacroNote)

    ''' <summary>
    ''' Leaf entries of this node, also initialised empty so Add works on a fresh instance.
    ''' </summary>
    Private notesField As List(Of MacroNote) = New List(Of MacroNote)

    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set(value As String)
            Me.nameField = value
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

    Public Property Notes() As List(Of MacroNote)
        Get
            Return Me.notesField
        End Get
        Set(value As List(Of MacroNote))
            Me.notesField = value
        End Set
    End Property

#Region "XML Serialization"

    Private Shared sSerializer As XmlSerializer

    Private Shared ReadOnly Property Serializer() As XmlSerializer
        Get
            If sSerializer Is Nothing Then
                ' The serializer built for this type also covers nested MasterMacroNote children
                ' and their MacroNote items, because XmlSerializer walks public properties. The
                ' Serialize methods of the nested objects are not called along this path.
                sSerializer = New XmlSerializer(GetType(MasterMacroNote))
            End If
            Return sSerializer
        End Get
    End Property

    ''' <summary>
    ''' The tree must not contain a cycle; XmlSerializer throws when a node appears among its own
    ''' descendants. For example, a root with two children, each holding three notes, yields one
    ''' document with nested elements for all nine objects.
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
    ''' Clears obj and exception before the attempt, so a failure leaves obj Nothing with the error
    ''' in exception.
    ''' </summary>
    Public Shared Function Deserialize(xml As String, ByRef obj As MasterMacroNote, ByRef exception As Exception) As Boolean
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

    Public Shared Function Deserialize(xml As String, ByRef obj As MasterMacroNote) As Boolean
        Dim exception As Exception = Nothing
        Return Deserialize(xml, obj, exception)
    End Function

    ''' <summary>
    ''' Deserialization rebuilds the child and note lists from the nested elements. Invalid XML or a
    ''' root element that does not match throws.
    ''' </summary>
    Public Shared Function Deserialize(xml As String) As MasterMacroNote
        Using sr As New StringReader(xml)
            Deserialize = CType(Serializer.Deserialize(XmlReader.Create(sr)), MasterMacroNote)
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
    ''' Overwrites any existing file with the XML of this node and its whole subtree, followed by a
    ''' line break.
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

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As MasterMacroNote, ByRef exception As Exception) As Boolean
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

    Public Shared Function LoadFromFile(fileName As String, ByRef obj As MasterMacroNote) As Boolean
        Dim exception As Exception = Nothing
        Return LoadFromFile(fileName, obj, exception)
    End Function

    Public Shared Function LoadFromFile(fileName As String) As MasterMacroNote
        Dim fileStream As FileStream = Nothing
        Dim sr As StreamReader = Nothing
        Try
            ' Throws if the file does not exist; the ByRef overloads turn this into False.
            fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
            sr = New StreamReader(fileStream)
            Dim xmlString = sr.ReadToEnd()
            sr.Close()
            fileStream.Close()
            ' Streams are closed before parsing, so a large tree is parsed from an in-memory
            ' string while the file is no longer held.
            LoadFromFile = Deserialize(xmlString)
        Finally
            If fileStream IsNot Nothing Then fileStream.Dispose()
            If sr IsNot Nothing Then sr.Dispose()
        End Try
    End Function

#End Region

End Class

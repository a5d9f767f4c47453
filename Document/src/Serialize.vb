Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Xml.Serialization
Imports System.Text

''' <summary>
''' Static helpers that write an object to a file and read it back as XML, binary or SOAP, plus a
''' deep copy made by a binary round trip. Load gives binary and SOAP reads a TypeBinder, so those
''' files can only produce types from the allowed assemblies. XML reads are limited by the
''' serializer's single root type instead.
''' </summary>
Public Class Serialize
    ''' <summary>
    ''' The serializer is built for the runtime type, so a Nothing obj throws at obj.GetType. The
    ''' text comes from a StringWriter, so it is held as a .NET string until SaveXmlFile writes it.
    ''' </summary>
    Private Shared Function GetXML(ByVal obj As Object) As String
        Dim xmlSer As New XmlSerializer(obj.GetType)
        Dim memStream As New StringWriter
        xmlSer.Serialize(memStream, obj)

        Return memStream.ToString
    End Function

    Enum FormatType
        Xml

        '传送的格式比 soap 要小
        Binary

        Soap
    End Enum

    ''' <summary>
    ''' objtype must be the type the XML was written from, because XmlSerializer rejects a document
    ''' whose root element names another type.
    ''' </summary>
    Private Shared Function GetObj(ByVal objtype As Type, ByVal xml As String) As Object
        Dim xmlSer As New XmlSerializer(objtype)
        Dim memStream As New StringReader(xml)
        Return xmlSer.Deserialize(memStream)
    End Function


    ''' <summary>
    ''' False overwrites an existing file rather than appending to it, so a repeated Save leaves
    ''' only the newest object.
    ''' </summary>
    Private Shared Sub SaveXmlFile(ByVal filename As String, ByVal obj As Object)
        Using sw As StreamWriter = New StreamWriter(filename, False)
            sw.Write(GetXML(obj))
        End Using
    End Sub

    ''' <summary>
    ''' The whole file is read into one string before GetObj parses it.
    ''' </summary>
    Private Shared Function LoadXmlFile(ByVal filename As String, ByVal objtype As Type) As Object
        Using sr As StreamReader = New StreamReader(filename, Encoding.Default)
            Return GetObj(objtype, sr.ReadToEnd())
        End Using
    End Function

    ''' <summary>
    ''' FileMode.Create truncates an existing file, so a shorter object leaves no bytes from the
    ''' previous one.
    ''' </summary>
    Private Shared Sub SaveSerializerFile(ByVal filename As String, ByVal formatter As IFormatter, ByVal obj As Object)
        Using fs As Stream = File.Open(filename, FileMode.Create)
            formatter.Serialize(fs, obj)
        End Using

    End Sub


    ''' <summary>
    ''' FileMode.Open throws FileNotFoundException when the file is missing; the exception reaches
    ''' the caller of Load.
    ''' </summary>
    Private Shared Function LoadDeSerializeFile(ByVal FileName As String, ByVal formatter As IFormatter) As Object
        Using fs As Stream = File.Open(FileName, FileMode.Open)
            Return formatter.Deserialize(fs)
        End Using
    End Function

    ''' <summary>
    ''' Lets a Binary or Soap file name only this library's types and those of the assembly of the
    ''' type asked for, so that a changed file can't make other types.
    ''' </summary>
    Private Class TypeBinder
        Inherits SerializationBinder

        Private gObjType As Type

        Public Sub New(ByVal objtype As Type)
            gObjType = objtype
        End Sub

        ''' <summary>
        ''' Only the simple assembly names are compared, so version, culture and key are ignored.
        ''' The type is then looked up by its full name in that assembly. Anything not found in
        ''' either allowed assembly throws, which makes Load fail for a file that names an outside
        ''' type, such as the tests' Foreign class.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim name As String = New Reflection.AssemblyName(assemblyName).Name
            For Each allowed As Reflection.Assembly In New Reflection.Assembly() {GetType(Serialize).Assembly, If(gObjType, GetType(Serialize)).Assembly}
                If allowed.GetName().Name = name Then
                    Dim found As Type = allowed.GetType(typeName)
                    If found IsNot Nothing Then Return found
                End If
            Next
            Throw New SerializationException(typeName & ", " & assemblyName)
        End Function
    End Class

    ''' <summary>
    ''' The object graph must be marked serializable. The stream is rewound before reading, because
    ''' Deserialize would otherwise start at the end and fail. No binder is set here, since the
    ''' bytes never leave memory.
    ''' </summary>
    Shared Function Clone(ByVal obj As Object) As Object
        Dim sf As New BinaryFormatter
        Dim ms As New MemoryStream
        sf.Serialize(ms, obj)
        ms.Position = 0
        Return sf.Deserialize(ms)
    End Function

    ''' <summary>
    ''' A formattype outside the three cases writes nothing and creates no file.
    ''' </summary>
    Shared Sub Save(ByVal filename As String, ByVal formattype As FormatType, ByVal obj As Object)

        Select Case formattype
            Case FormatType.Binary
                SaveSerializerFile(filename, New BinaryFormatter, obj)
            Case FormatType.Soap
                SaveSerializerFile(filename, New SoapFormatter, obj)
            Case FormatType.Xml
                SaveXmlFile(filename, obj)
        End Select
    End Sub

    ''' <summary>
    ''' XmlFormatObjType is the root type for XML and the second allowed assembly for binary and
    ''' SOAP. An unknown format returns Nothing, and the caller casts the result.
    ''' </summary>
    Shared Function Load(ByVal filename As String, ByVal formattype As FormatType, ByVal XmlFormatObjType As Type) As Object
        Dim result As Object = Nothing
        Select Case formattype
            Case FormatType.Binary
                result = LoadDeSerializeFile(filename, New BinaryFormatter With {.Binder = New TypeBinder(XmlFormatObjType)})
            Case FormatType.Soap
                result = LoadDeSerializeFile(filename, New SoapFormatter With {.Binder = New TypeBinder(XmlFormatObjType)})
            Case FormatType.Xml
                result = LoadXmlFile(filename, XmlFormatObjType)
        End Select

        Return result
    End Function


End Class

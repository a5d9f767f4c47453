Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Xml.Serialization
Imports System.Text

Public Class Serialize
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

    Private Shared Function GetObj(ByVal objtype As Type, ByVal xml As String) As Object
        Dim xmlSer As New XmlSerializer(objtype)
        Dim memStream As New StringReader(xml)
        Return xmlSer.Deserialize(memStream)
    End Function


    Private Shared Sub SaveXmlFile(ByVal filename As String, ByVal obj As Object)
        Dim sw As StreamWriter = New StreamWriter(filename, False)
        sw.Write(GetXML(obj))
        sw.Close()
    End Sub

    Private Shared Function LoadXmlFile(ByVal filename As String, ByVal objtype As Type) As Object
        Dim sr As StreamReader = New StreamReader(filename, Encoding.Default)
        Dim obj As Object = GetObj(objtype, sr.ReadToEnd())
        sr.Close()
        Return obj
    End Function

    Private Shared Sub SaveSerializerFile(ByVal filename As String, ByVal formatter As IFormatter, ByVal obj As Object)
        Dim fs As Stream = File.Open(filename, FileMode.Create)
        formatter.Serialize(fs, obj)
        fs.Close()

    End Sub


    Private Shared Function LoadDeSerializeFile(ByVal FileName As String, ByVal formatter As IFormatter) As Object
        Dim fs As Stream = File.Open(FileName, FileMode.Open)
        Dim obj As Object = formatter.Deserialize(fs)
        fs.Close()
        Return obj
    End Function

    Shared Function Clone(ByVal obj As Object) As Object
        Dim sf As New BinaryFormatter
        Dim ms As New MemoryStream
        sf.Serialize(ms, obj)
        ms.Position = 0
        Return sf.Deserialize(ms)
    End Function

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

    Shared Function Load(ByVal filename As String, ByVal formattype As FormatType, ByVal XmlFormatObjType As Type) As Object
        Dim result As Object = Nothing
        Select Case formattype
            Case FormatType.Binary
                result = LoadDeSerializeFile(filename, New BinaryFormatter)
            Case FormatType.Soap
                result = LoadDeSerializeFile(filename, New SoapFormatter)
            Case FormatType.Xml
                result = LoadXmlFile(filename, XmlFormatObjType)
        End Select

        Return result
    End Function


End Class

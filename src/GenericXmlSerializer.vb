' Converts objects to and from XML strings with XmlSerializer, passing the text through UTF-8 byte
' arrays held in memory streams. SerializeObject and DeserializeObject work as a pair for the same
' type T, and both let exceptions reach the caller.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text
Public Class GenericXmlSerializer
#Region "Methods"
    Public Shared Function UTF8ByteArrayToString(ByVal characters As Byte()) As String
        Dim encoding As New UTF8Encoding()
        Dim constructedString As String = encoding.GetString(characters)
        Return (constructedString)
    End Function

    Public Shared Function StringToUTF8ByteArray(ByVal pXmlString As String) As Byte()
        Dim encoding As New UTF8Encoding()
        Dim byteArray As Byte() = encoding.GetBytes(pXmlString)
        Return byteArray
    End Function

    ''' <summary>
    ''' Errors, such as a DataTable with no TableName, reach the caller.
    ''' </summary>
    Public Shared Function SerializeObject(Of T)(ByVal obj As T) As String
        Try
            Dim memoryStream As New System.IO.MemoryStream()
            Dim xs As New XmlSerializer(GetType(T))
            Dim xmlTextWriter As New System.Xml.XmlTextWriter(memoryStream, Encoding.UTF8)

            xs.Serialize(xmlTextWriter, obj)

            Dim xmlString As String = UTF8ByteArrayToString(memoryStream.ToArray())
            memoryStream.Dispose()
            Return xmlString
        Catch
            ' A bare Throw rethrows with the original stack trace, so this handler only passes
            ' errors on.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Like SerializeObject, this lets errors reach the caller.
    ''' </summary>
    Public Shared Function DeserializeObject(Of T)(ByVal xml As String) As T
        Dim xs = New XmlSerializer(GetType(T))
        Dim memoryStream = New MemoryStream(StringToUTF8ByteArray(xml))
        Dim xmlTextWriter = New XmlTextWriter(memoryStream, Encoding.UTF8)
        Dim settings As New XmlReaderSettings()
        ' DTDs are refused and no resolver is set, so the reader fetches no external resources;
        ' XML that does not match T makes Deserialize throw InvalidOperationException.
        settings.DtdProcessing = DtdProcessing.Prohibit
        settings.XmlResolver = Nothing
        Dim obj = CType(xs.Deserialize(XmlReader.Create(memoryStream, settings)), T)
        memoryStream.Dispose()
        Return obj
    End Function
#End Region
End Class

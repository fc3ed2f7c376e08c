' Holds a server reply with a return code, a status flag and a message, and converts it to and
' from XML text with XmlSerializer. XmlSerialize writes the object into a string, and
' XmlDeserialize rebuilds an object from such a string or returns Nothing if parsing fails.
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization

<Serializable()>
Public Class ReturnOneOptionLicenseResponse
    ''' <summary>
    ''' The return code is written and read under the element name Ret, while the other fields keep
    ''' their own names.
    ''' </summary>
    <XmlElement("Ret")>
    Public ReturnCode As Integer = 0 ' Протокольообразующее поле.
    ''' <summary>
    ''' If the XML lacks this element or the message element, the deserialized object keeps these
    ''' initial values.
    ''' </summary>
    Public Status As Boolean = True
    Public ServerMsg As String = ""

    Public Function XmlSerialize() As String
        '-----------------------------------------------------------------------------------------
        ' Сохраняет объект в XML строку.
        ' Возвращаемое значение: XML строка
        '-----------------------------------------------------------------------------------------
        Dim sb As StringBuilder
        Dim sw As StringWriter
        Dim res As String
        Dim xs As New XmlSerializer(GetType(ReturnOneOptionLicenseResponse))
        sb = New StringBuilder()
        sw = New StringWriter(sb)
        ' Because StringWriter is UTF-16, the serializer declares that encoding in the XML header.
        xs.Serialize(sw, Me)
        sw.Close()
        res = sb.ToString()
        Return res
    End Function

    Public Shared Function XmlDeserialize(ByVal pXmlStr As String) As ReturnOneOptionLicenseResponse
        '-----------------------------------------------------------------------------------------
        ' Создает объект ReturnOneOptionLicenseResponse из XML строки.
        ' Параметры: pXmlStr - XML строка, на основе которой создается объект ReturnOneOptionLicenseResponse
        ' Возвращаемое значение: новый объект ReturnOneOptionLicenseResponse
        '-----------------------------------------------------------------------------------------
        Dim res As ReturnOneOptionLicenseResponse = Nothing
        Try
            Dim buf As Byte()
            Dim ms As MemoryStream
            Dim xs As New XmlSerializer(GetType(ReturnOneOptionLicenseResponse))
            ' The UTF-16 bytes match the encoding that XmlSerialize declares.
            buf = Encoding.Unicode.GetBytes(pXmlStr)
            ms = New MemoryStream(buf)
            res = CType(xs.Deserialize(ms), ReturnOneOptionLicenseResponse)
            ms.Close()
        Catch ex As Exception
        End Try
        Return res
    End Function
End Class

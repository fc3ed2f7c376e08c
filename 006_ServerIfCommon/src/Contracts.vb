Imports System.IO
Imports System.Text
Imports System.Xml.Serialization

''' <summary>
''' XML text of a contract, written and read as ReturnOneOptionLicenseResponse does: the
''' StringWriter's utf-16 text on the way out, UTF-16 bytes on the way in, and Nothing for null,
''' malformed or foreign XML.
''' </summary>
Friend Module XmlText
    Friend Function Serialize(Of T)(ByVal value As T) As String
        Dim sb As New StringBuilder()
        Dim sw As New StringWriter(sb)
        Dim xs As New XmlSerializer(GetType(T))
        xs.Serialize(sw, value)
        sw.Close()
        Return sb.ToString()
    End Function

    Friend Function Deserialize(Of T As Class)(ByVal pXmlStr As String) As T
        Dim res As T = Nothing
        Try
            Dim ms As New MemoryStream(Encoding.Unicode.GetBytes(pXmlStr))
            Dim xs As New XmlSerializer(GetType(T))
            res = CType(xs.Deserialize(ms), T)
            ms.Close()
        Catch ex As Exception
        End Try
        Return res
    End Function
End Module

<Serializable()>
Public Class BDLoginRequest
    Public UserID As String = ""
    Public Password As String = ""
    Public NewPassword As String = ""

    Public Function XmlSerialize() As String
        Return XmlText.Serialize(Me)
    End Function

    Public Shared Function XmlDeserialize(ByVal pXmlStr As String) As BDLoginRequest
        Return XmlText.Deserialize(Of BDLoginRequest)(pXmlStr)
    End Function
End Class

<Serializable()>
Public Class BDLoginResponse
    Public Status As Boolean = False
    Public ServerMsg As String = ""
    Public SQLServerConErr As Boolean = False
    Public UserName As String = ""
    Public MaintenanceDate As Date

    Public Function XmlSerialize() As String
        Return XmlText.Serialize(Me)
    End Function

    Public Shared Function XmlDeserialize(ByVal pXmlStr As String) As BDLoginResponse
        Return XmlText.Deserialize(Of BDLoginResponse)(pXmlStr)
    End Function
End Class

<Serializable()>
Public Class BDLicenseInfo
    Public UserID As String = ""
    Public ApplicationID As UInt16 = 0
    Public ApplicationVersion As Short = 0
    Public ApplicationName As String = ""
    Public ApplicationRevision As Short = 0
    Public InstallationDir As String = ""
    Public OptionExist As Boolean = False
    Public LicenseID As Integer = 0
    Public UsingLicenseID As Integer = 0
    Public UsingUserName As String = ""
    Public ExpirationDate As Date
    Public LicenseForm As Byte = 0
    Public Options As New List(Of [Option])

    Public Function XmlSerialize() As String
        Return XmlText.Serialize(Me)
    End Function

    Public Shared Function XmlDeserialize(ByVal pXmlStr As String) As BDLicenseInfo
        Return XmlText.Deserialize(Of BDLicenseInfo)(pXmlStr)
    End Function
End Class

<Serializable()>
Public Class BDLicenseRequest
    Public LoginRequest As New BDLoginRequest()
    Public LicenseInfos As New List(Of BDLicenseInfo)

    Public Function XmlSerialize() As String
        Return XmlText.Serialize(Me)
    End Function

    Public Shared Function XmlDeserialize(ByVal pXmlStr As String) As BDLicenseRequest
        Return XmlText.Deserialize(Of BDLicenseRequest)(pXmlStr)
    End Function
End Class

<Serializable()>
Public Class BDLicenseResponse
    ''' <summary>1 when the licence is granted, else the refusal's code (element Ret, as in ReturnOneOptionLicenseResponse).</summary>
    <XmlElement("Ret")>
    Public ReturnCode As Integer = 0
    Public LoginResponse As New BDLoginResponse()
    Public LicenseInfos As New List(Of BDLicenseInfo)
    Public LicenseCodes As New List(Of LicenseCode)

    Public Function XmlSerialize() As String
        Return XmlText.Serialize(Me)
    End Function

    Public Shared Function XmlDeserialize(ByVal pXmlStr As String) As BDLicenseResponse
        Return XmlText.Deserialize(Of BDLicenseResponse)(pXmlStr)
    End Function
End Class

<Serializable()>
Public Class LicenseCode
    Public ApplicationID As UInt16 = 0
    Public ApplicationVersion As Short = 0
    Public Status As Boolean = False
    Public ServerMsg As String = ""

    Public Function XmlSerialize() As String
        Return XmlText.Serialize(Me)
    End Function

    Public Shared Function XmlDeserialize(ByVal pXmlStr As String) As LicenseCode
        Return XmlText.Deserialize(Of LicenseCode)(pXmlStr)
    End Function
End Class

<Serializable()>
Public Class [Option]
    Public OptionID As Byte = 0
    Public OptionType As Integer = 0

    Public Function XmlSerialize() As String
        Return XmlText.Serialize(Me)
    End Function

    Public Shared Function XmlDeserialize(ByVal pXmlStr As String) As [Option]
        Return XmlText.Deserialize(Of [Option])(pXmlStr)
    End Function
End Class

Public Class Enums
    Public Enum LicenseFormEnum As Byte
        Floating = 0
        Fixed = 1
    End Enum

    Public Enum TransferEnum As Byte
        None = 0
        Transferred = 1
    End Enum
End Class

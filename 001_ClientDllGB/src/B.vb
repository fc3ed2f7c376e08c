Imports ServerIfCommon

''' <summary>
''' The state of one client: what ClientDllIf sets, the options it collects, and the session with
''' the licence server.
''' </summary>
Friend Module B
    Friend ku As UShort             ' application ID
    Friend kv As String = ""        ' application name
    Friend kw As Short              ' application version
    Friend kx As Short              ' application revision
    Friend ky As String = ""        ' installation folder
    Friend kz As Boolean            ' option check
    Friend kr As String = ""        ' user ID
    Friend kt As String = ""        ' password
    Friend A As String = ""         ' new password
    Friend lj As String = ""        ' using user name
    Friend lk As String = ""        ' CallFunction mode 1: str0
    Friend ll As Boolean            ' CallFunction mode 1: bol0
    Friend lg As Boolean            ' silent option
    Friend la As Byte               ' licence form
    Friend lb As Date               ' expiration date
    Friend lf As String = ""        ' user name
    Friend lm As OptionInfoStructure() = New OptionInfoStructure(0) {}
    Friend ln As New List(Of OptionInfoStructure)
    Friend lv As New List(Of [Option])
    Friend ls As New ServerSession()

    Friend Structure OptionInfoStructure
        Friend ID As Integer
        Friend Name As String
        Friend Type As Integer

        Friend Sub New(ByVal id As Integer, ByVal name As String, ByVal type As Integer)
            Me.ID = id
            Me.Name = name
            Me.Type = type
        End Sub
    End Structure
End Module

''' <summary>
''' The connection to the licence server that the client sessions share.
''' </summary>
Public NotInheritable Class j
    Public Shared ri As CommonLibrary.ClientServerConnect
End Class

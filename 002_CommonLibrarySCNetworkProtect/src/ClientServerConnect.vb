Imports System.Net
Imports CommonLibrary.SCNetworkProtect

Namespace Global.CommonLibrary

    ''' <summary>
    ''' The connection to the licence server: server URL 1, else server URL 2.
    ''' </summary>
    Public Class ClientServerConnect
        Public Property ServerUrl1 As String = ""
        Public Property ServerUrl2 As String = ""
        ''' <summary>Seconds to wait for a server to answer.</summary>
        Public Property ServerRetryinterval As Integer = 5
        Public Property WaitDialogText As String = ""
        ''' <summary>The web service of the server that answered last; Nothing before that.</summary>
        Public Property WebReferences As ServerIF

        ''' <summary>
        ''' Points WebReferences at URL 1, or at URL 2 when URL 1 does not answer. False when
        ''' neither answers.
        ''' </summary>
        Public Function Reconnection() As Boolean
            For Each url As String In New String() {ServerUrl1, ServerUrl2}
                If Answers(url) Then
                    WebReferences = New ServerIF(url)
                    WebReferences.Timeout = ServerRetryinterval * 1000
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Connects again after a login that failed on the server's side.
        ''' </summary>
        Public Function LoginReconect() As Boolean
            Return Reconnection()
        End Function

        Private Function Answers(ByVal url As String) As Boolean
            If url = "" Then Return False
            Try
                Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
                request.Timeout = ServerRetryinterval * 1000
                request.Proxy = Nothing
                request.GetResponse().Close()
            Catch ex As WebException When ex.Response IsNot Nothing
                ' An HTTP error status still comes from a server that answers.
                ex.Response.Close()
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
    End Class

End Namespace

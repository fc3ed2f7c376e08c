Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols

''' <summary>
''' Web-service client of the licence server. Every call sends the XML text of a request
''' contract and returns the XML text of the answer.
''' </summary>
<GeneratedCode("System.Web.Services", "4.7.2558.0"), DesignerCategory("code"),
 WebServiceBinding(Name:="ServerIFSoap", [Namespace]:="http://tempuri.org/")>
Public Class ServerIF
    Inherits SoapHttpClientProtocol

    Public Event ADLoginCompleted As ADLoginCompletedEventHandler
    Public Event ADLicenseRequestCompleted As ADLicenseRequestCompletedEventHandler
    Public Event ADLicenseReturnCompleted As ADLicenseReturnCompletedEventHandler
    Public Event ADLicenseRegetCompleted As ADLicenseRegetCompletedEventHandler
    Public Event BDLicenseInfoCompleted As BDLicenseInfoCompletedEventHandler
    Public Event BDLicenseRequestCompleted As BDLicenseRequestCompletedEventHandler

    Public Sub New(ByVal url As String)
        Me.Url = url
    End Sub

    <SoapDocumentMethod("http://tempuri.org/ADLogin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/")>
    Public Function ADLogin(ByVal pXml As String) As String
        Return CStr(Me.Invoke("ADLogin", New Object() {pXml})(0))
    End Function

    <SoapDocumentMethod("http://tempuri.org/ADLicenseRequest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/")>
    Public Function ADLicenseRequest(ByVal pXml As String) As String
        Return CStr(Me.Invoke("ADLicenseRequest", New Object() {pXml})(0))
    End Function

    <SoapDocumentMethod("http://tempuri.org/ADLicenseReturn", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/")>
    Public Function ADLicenseReturn(ByVal pXml As String) As String
        Return CStr(Me.Invoke("ADLicenseReturn", New Object() {pXml})(0))
    End Function

    <SoapDocumentMethod("http://tempuri.org/ADLicenseReget", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/")>
    Public Function ADLicenseReget(ByVal pXml As String) As String
        Return CStr(Me.Invoke("ADLicenseReget", New Object() {pXml})(0))
    End Function

    <SoapDocumentMethod("http://tempuri.org/BDLicenseInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/")>
    Public Function BDLicenseInfo(ByVal pXml As String) As String
        Return CStr(Me.Invoke("BDLicenseInfo", New Object() {pXml})(0))
    End Function

    <SoapDocumentMethod("http://tempuri.org/BDLicenseRequest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/")>
    Public Function BDLicenseRequest(ByVal pXml As String) As String
        Return CStr(Me.Invoke("BDLicenseRequest", New Object() {pXml})(0))
    End Function

    Public Sub ADLoginAsync(ByVal pXml As String, Optional ByVal userState As Object = Nothing)
        Me.InvokeAsync("ADLogin", New Object() {pXml}, Sub(arg) RaiseEvent ADLoginCompleted(Me, New ADLoginCompletedEventArgs(Done(arg))), userState)
    End Sub

    Public Sub ADLicenseRequestAsync(ByVal pXml As String, Optional ByVal userState As Object = Nothing)
        Me.InvokeAsync("ADLicenseRequest", New Object() {pXml}, Sub(arg) RaiseEvent ADLicenseRequestCompleted(Me, New ADLicenseRequestCompletedEventArgs(Done(arg))), userState)
    End Sub

    Public Sub ADLicenseReturnAsync(ByVal pXml As String, Optional ByVal userState As Object = Nothing)
        Me.InvokeAsync("ADLicenseReturn", New Object() {pXml}, Sub(arg) RaiseEvent ADLicenseReturnCompleted(Me, New ADLicenseReturnCompletedEventArgs(Done(arg))), userState)
    End Sub

    Public Sub ADLicenseRegetAsync(ByVal pXml As String, Optional ByVal userState As Object = Nothing)
        Me.InvokeAsync("ADLicenseReget", New Object() {pXml}, Sub(arg) RaiseEvent ADLicenseRegetCompleted(Me, New ADLicenseRegetCompletedEventArgs(Done(arg))), userState)
    End Sub

    Public Sub BDLicenseInfoAsync(ByVal pXml As String, Optional ByVal userState As Object = Nothing)
        Me.InvokeAsync("BDLicenseInfo", New Object() {pXml}, Sub(arg) RaiseEvent BDLicenseInfoCompleted(Me, New BDLicenseInfoCompletedEventArgs(Done(arg))), userState)
    End Sub

    Public Sub BDLicenseRequestAsync(ByVal pXml As String, Optional ByVal userState As Object = Nothing)
        Me.InvokeAsync("BDLicenseRequest", New Object() {pXml}, Sub(arg) RaiseEvent BDLicenseRequestCompleted(Me, New BDLicenseRequestCompletedEventArgs(Done(arg))), userState)
    End Sub

    Private Shared Function Done(ByVal arg As Object) As InvokeCompletedEventArgs
        Return CType(arg, InvokeCompletedEventArgs)
    End Function
End Class

''' <summary>
''' The result of a completed asynchronous call: the answer's XML text, or the call's error.
''' </summary>
<GeneratedCode("System.Web.Services", "4.7.2558.0")>
Public MustInherit Class ServerIFCompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private ReadOnly results As Object()

    Friend Sub New(ByVal e As InvokeCompletedEventArgs)
        MyBase.New(e.Error, e.Cancelled, e.UserState)
        results = e.Results
    End Sub

    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary()
            Return CStr(results(0))
        End Get
    End Property
End Class

Public Class ADLoginCompletedEventArgs
    Inherits ServerIFCompletedEventArgs
    Friend Sub New(ByVal e As InvokeCompletedEventArgs)
        MyBase.New(e)
    End Sub
End Class

Public Class ADLicenseRequestCompletedEventArgs
    Inherits ServerIFCompletedEventArgs
    Friend Sub New(ByVal e As InvokeCompletedEventArgs)
        MyBase.New(e)
    End Sub
End Class

Public Class ADLicenseReturnCompletedEventArgs
    Inherits ServerIFCompletedEventArgs
    Friend Sub New(ByVal e As InvokeCompletedEventArgs)
        MyBase.New(e)
    End Sub
End Class

Public Class ADLicenseRegetCompletedEventArgs
    Inherits ServerIFCompletedEventArgs
    Friend Sub New(ByVal e As InvokeCompletedEventArgs)
        MyBase.New(e)
    End Sub
End Class

Public Class BDLicenseInfoCompletedEventArgs
    Inherits ServerIFCompletedEventArgs
    Friend Sub New(ByVal e As InvokeCompletedEventArgs)
        MyBase.New(e)
    End Sub
End Class

Public Class BDLicenseRequestCompletedEventArgs
    Inherits ServerIFCompletedEventArgs
    Friend Sub New(ByVal e As InvokeCompletedEventArgs)
        MyBase.New(e)
    End Sub
End Class

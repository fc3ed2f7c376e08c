' Declares the handler signatures for six completion events, each taking the raising object and an
' event-args type specific to one operation. Each signature also names System.Web.Services in its
' attribute.
Imports System.CodeDom.Compiler

<GeneratedCode("System.Web.Services", "4.7.2558.0")>
Public Delegate Sub ADLicenseRegetCompletedEventHandler(ByVal sender As Object, ByVal e As ADLicenseRegetCompletedEventArgs)

<GeneratedCode("System.Web.Services", "4.7.2558.0")>
Public Delegate Sub ADLicenseRequestCompletedEventHandler(ByVal sender As Object, ByVal e As ADLicenseRequestCompletedEventArgs)

<GeneratedCode("System.Web.Services", "4.7.2558.0")>
Public Delegate Sub ADLicenseReturnCompletedEventHandler(ByVal sender As Object, ByVal e As ADLicenseReturnCompletedEventArgs)

''' <summary>
''' A method subscribed to one of these events must match its signature exactly: an Object sender
''' first, then that delegate's own args type.
''' </summary>
<GeneratedCode("System.Web.Services", "4.7.2558.0")>
Public Delegate Sub ADLoginCompletedEventHandler(ByVal sender As Object, ByVal e As ADLoginCompletedEventArgs)

<GeneratedCode("System.Web.Services", "4.7.2558.0")>
Public Delegate Sub BDLicenseInfoCompletedEventHandler(ByVal sender As Object, ByVal e As BDLicenseInfoCompletedEventArgs)

<GeneratedCode("System.Web.Services", "4.7.2558.0")>
Public Delegate Sub BDLicenseRequestCompletedEventHandler(ByVal sender As Object, ByVal e As BDLicenseRequestCompletedEventArgs)

' Adds two Friend delegate types to the partial LicenseForm, each shaped like a standard
' sender-and-EventArgs handler.
Imports CommonLibrary
Imports CommonForm
Imports System.Web.Services.Protocols

Imports System.Net.NetworkInformation


Partial Public Class LicenseForm
    Inherits Form

    Friend Delegate Sub ActionEventHandler(sender As Object, e As System.EventArgs)
    ''' <summary>
    ''' Same signature as ActionEventHandler, yet a distinct delegate type, so instances don't
    ''' convert between them.
    ''' </summary>
    Friend Delegate Sub NotifyEventHandler(sender As Object, e As System.EventArgs)
End Class

' Declares the handler signature for the event raised when an asynchronous licence validation
' completes.
Option Strict Off
Option Explicit On

Imports System

Namespace net.lantaria.c1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")>  _
    Public Delegate Sub validateLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As validateLicenseCompletedEventArgs)
End Namespace

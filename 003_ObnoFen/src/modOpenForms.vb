' Holds one shared reference to the process-checks form, and reports through IPublicFormsVerify
' whether it is set.
Option Strict On
Option Explicit On

Public Module PublicForms
    Friend frmProcessChecks As frmPayrollProcessChecks = Nothing
End Module
Public Class PublicFormsVerify
    Implements IPublicFormsVerify

    Public Function AreFormsOpen() As Boolean Implements IPublicFormsVerify.AreFormsOpen
        If PublicForms.frmProcessChecks IsNot Nothing Then Return True
        Return False
    End Function
End Class

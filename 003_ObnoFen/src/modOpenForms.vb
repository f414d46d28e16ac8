Option Strict On
Option Explicit On

Public Module PublicForms
    Friend frmProcessChecks As frmPayrollProcessChecks = Nothing
    ''' <summary>
    ''' The main window's drill-down target, DrillDown(Link, ByRef CloseBeforeLink, Filter) As Boolean,
    ''' set by the start; while it is Nothing a report's links do nothing.
    ''' </summary>
    Public g_MDIDrillDown As Object = Nothing
    ''' <summary>
    ''' Counts the windows share, such as the report previews open.
    ''' </summary>
    Public g_PublicVars As New PublicVars
End Module
Public Class PublicVars
    Public PreviewInstances As Integer
End Class
Public Class PublicFormsVerify
    Implements IPublicFormsVerify

    ''' <summary>
    ''' Reports forms open only while frmProcessChecks is non-Nothing. Closing code must reset it.
    ''' </summary>
    Public Function AreFormsOpen() As Boolean Implements IPublicFormsVerify.AreFormsOpen
        If PublicForms.frmProcessChecks IsNot Nothing Then Return True
        Return False
    End Function
End Class

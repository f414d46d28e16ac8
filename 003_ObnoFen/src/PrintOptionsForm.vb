' Exposes one privately held frmPrintOptions through IPrintOptionsForm, passing it the properties
' object and showing it; Dispose releases that same instance.
Imports System.Windows.Forms

Public Class PrintOptionsForm
    Implements IPrintOptionsForm

    Dim m_frmPrintOptions As New frmPrintOptions

    Public Sub Dispose() Implements IPrintOptionsForm.Dispose
        m_frmPrintOptions.Dispose()
    End Sub

    Public Sub SetPropertiesObject(ByVal objProp As ESCProperties) Implements IPrintOptionsForm.SetPropertiesObject
        m_frmPrintOptions.SetPropertiesObject(objProp)
    End Sub

    Public Sub ShowForm() Implements IPrintOptionsForm.ShowForm
        ' ShowDialog blocks the caller until the form closes.
        m_frmPrintOptions.ShowDialog()
    End Sub
End Class

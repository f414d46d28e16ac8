' Exposes the contained ctlDatabaseConnect control to callers through a read-only property.
Option Explicit On
Public Class ctlWizardConnect

    Public ReadOnly Property DatabaseConnect() As ObnoFen.ctlDatabaseConnect
        Get
            Return (Me.ctlDatabaseConnect)
        End Get
    End Property

End Class

''' <summary>1099 category setup panel of the desktop program's setup window (frmSetupESC).</summary>
Partial Public Class ctlSetup1099
    Inherits UserControl

    Public Sub New()
        InitializeComponent()
    End Sub
End Class

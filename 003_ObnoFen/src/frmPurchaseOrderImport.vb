Partial Friend Class frmPurchaseOrderImport

    ''' <summary>
    ''' The grid's columns and styles come from the form's designer resources.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

End Class

''' <summary>
''' IBarcodeSelect over frmBarcodeSelect: asks whether a code list prints as the normal report
''' (Selected 0) or the barcode report (1). Normal is chosen until the user picks the other.
''' </summary>
Public Class BarcodeSelect
    Implements IBarcodeSelect

    Private m_frm As New frmBarcodeSelect

    Public Sub New()
        m_frm.Selected = 0
    End Sub

    Public Property Selected() As Integer Implements IBarcodeSelect.Selected
        Get
            Return m_frm.Selected
        End Get
        Set(ByVal value As Integer)
            m_frm.Selected = value
        End Set
    End Property

    Public ReadOnly Property Cancelled() As Boolean Implements IBarcodeSelect.Cancelled
        Get
            Return m_frm.Cancelled
        End Get
    End Property

    ''' <summary>True when the user chose Print.</summary>
    Public Function ShowDialog() As Boolean Implements IBarcodeSelect.ShowDialog
        Return m_frm.ShowDialog() = System.Windows.Forms.DialogResult.OK
    End Function

End Class

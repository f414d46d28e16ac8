''' <summary>
''' Dialog that lets the user pick one list entry, exposing the list index through Selected and
''' whether the cancel button ended the dialog through Cancelled. Load clears the flag; print closes
''' with OK, and cancel sets the flag and closes with Cancel.
''' </summary>
Friend Class frmBarcodeSelect

    Private m_bCancelled As Boolean = False

    Public Property Selected() As Integer
        Get
            ' Gives -1 when no entry is selected.
            Return lstSelect.SelectedIndex
        End Get
        Set(ByVal aValue As Integer)
            lstSelect.SelectedIndex = aValue
        End Set
    End Property

    Public ReadOnly Property Cancelled() As Boolean
        Get
            Return m_bCancelled
        End Get
    End Property

    Private Sub frmBarcodeSelect_FormClosing(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmBarcodeSelect_Load(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load
        ' Closing the form any way other than the cancel button leaves Cancelled False.
        m_bCancelled = False

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        m_bCancelled = False
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        m_bCancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

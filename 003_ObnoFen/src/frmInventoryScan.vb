''' <summary>
''' One scan of a barcode reader (or typed code): an item number or a serial number. OK hands the
''' code to the caller, which opens the dialog again for the next scan until it is closed with Done.
''' </summary>
Public Class frmInventoryScan

    Public Enum eScanType
        Item
        SerialNumber
    End Enum

    Private m_ScanType As eScanType = eScanType.Item

    Public Property ScanType() As eScanType
        Get
            Return m_ScanType
        End Get
        Set(ByVal Value As eScanType)
            m_ScanType = Value
            If m_ScanType = eScanType.SerialNumber Then
                lblPrompt.Text = "Scan or type the serial number"
            Else
                lblPrompt.Text = "Scan or type the item number"
            End If
        End Set
    End Property

    ''' <summary>The code scanned, without surrounding spaces.</summary>
    Public ReadOnly Property ScannedItem() As String
        Get
            Return txtScan.Text.Trim
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' An empty scan is not an item; the dialog waits for one.
        If ScannedItem.Length = 0 Then
            txtScan.Focus()
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

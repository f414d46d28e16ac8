''' <summary>
''' Offers a choice between printing everything or only errors, then closes with OK on Print or
''' Cancel on Cancel; the caller checks that result and then reads PrintType.
''' </summary>
Public Class frmMemorizeChargeTransPostPrintResults
    Public Enum ePrintType
        PrintAll = 0
        PrintError = 1
    End Enum

    ''' <summary>
    ''' Any state other than rbPrintAll being checked gives PrintError, including when no radio
    ''' button is checked.
    ''' </summary>
    Public ReadOnly Property PrintType() As ePrintType
        Get
            If rbPrintAll.Checked = True Then
                Return ePrintType.PrintAll
            Else
                Return ePrintType.PrintError
            End If
        End Get
    End Property

    Private Sub frmMemorizeChargeTransPostPrintResults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' Setting DialogResult is what lets a ShowDialog caller tell Print from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

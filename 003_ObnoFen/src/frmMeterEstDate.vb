''' <summary>
''' Modal date-entry form whose EstDate property reads and writes the deDate control. OK refuses to
''' close while the control holds no value and otherwise returns DialogResult.OK, while Cancel
''' returns DialogResult.Cancel. MeterEstDate reads EstDate only after an OK result.
''' </summary>
Friend Class frmMeterEstDate

    Property EstDate() As Date
        Get
            Return CType(Me.deDate.Value, Date)
        End Get
        Set(ByVal Value As Date)
            Me.deDate.Value = Value
        End Set
    End Property

    Private Sub frmMeterEstDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.deDate.Value Is Nothing Then
            ShowMessageBox("You must enter a valid date", MsgBoxStyle.Exclamation, "Date Entry Error")
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

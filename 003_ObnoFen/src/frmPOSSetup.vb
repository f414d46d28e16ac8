' Edits a point-of-sale register ID and invoice counter held in LocalProperties. Load fills both
' boxes. Leaving either box reformats the counter so the two values together take ten characters.
' Save writes both values to the company's local properties file and closes the dialog with OK.
Imports System.ComponentModel
Imports SolveTia.Controllers
Imports SolveTia.RENBEDORBase
Imports SolveTia.RENBEDORBase.RENBEDORBase

Friend Class frmPOSSetup
    Private m_objProperties As RENBEDORProperties = Nothing

    Public Sub SetProperties(ByVal objProperties As RENBEDORProperties)
        m_objProperties = objProperties
    End Sub

    Private Sub frmPOSSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtRegisterID.Text = LocalProperties.RegisterID
        txtInvCounter.Text = LocalProperties.InvCounter
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' The file is read again before assigning, so the save starts from the stored values
        ' rather than the copy already in memory.
        LocalProperties = PropertiesLocalController.Load(PropertiesLocalController.Filename(Properties.CompanyName))
        LocalProperties.RegisterID = txtRegisterID.Text
        LocalProperties.InvCounter = txtInvCounter.Text
        PropertiesLocalController.Save(PropertiesLocalController.Filename(Properties.CompanyName), LocalProperties)

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        ShowHelp("Setup Point Of Sale")
    End Sub
    Private Sub FormatCounter()
        If Len(txtInvCounter.Text) > 0 Then
            ' Val keeps the leading number and drops leading zeros, so "0042x" becomes "42".
            txtInvCounter.Text = Val(txtInvCounter.Text).ToString
            ' Pads on the left with zeros to 10 minus the register ID length; with register "123",
            ' "42" becomes "0000042".
            txtInvCounter.Text = txtInvCounter.Text.PadLeft(10 - txtRegisterID.TextLength, "0"c)

            If (txtInvCounter.Text.Length + txtRegisterID.Text.Length) > 10 Then 'truncate starting digits of invoicecounter
                ' Padding never shortens text, so a long counter can pass ten characters; register
                ' "12345" with counter "1234567" gives n = 2 and keeps "34567".
                Dim n As Integer = ((txtInvCounter.Text.Length + txtRegisterID.Text.Length) - 10) 'number of digits to remove
                txtInvCounter.Text = txtInvCounter.Text.Substring(n)
            End If
        End If
    End Sub

    Private Sub txtInvCounter_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtInvCounter.Validating
        FormatCounter()
    End Sub

    Private Sub txtRegisterID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRegisterID.Validating
        FormatCounter()
    End Sub
End Class

''' <summary>
''' Dialog that edits one dispatch type's name and its active and billable flags. SetProperties must
''' come first, because Modify and the OK button use its connection. AddNew prepares blank input,
''' Modify loads an existing record, and OK saves the values and closes with an OK result.
''' </summary>
Friend Class frmDispatchType

    Private m_objProperties As ESCProperties = Nothing

    Public Sub SetProperties(ByRef obj As ESCProperties)

        Me.m_objProperties = obj

    End Sub

    Public Sub AddNew()

        Me.tbName.Text = ""
        ' A new type starts as active and billable.
        Me.chkActive.Checked = True
        Me.chkBillable.Checked = True

    End Sub

    Public Sub Modify(ByVal Name As String)

        Dim ObjDispatch As New DispatchType

        ObjDispatch.SetConnection(Me.m_objProperties.ConnectionObject)
        ObjDispatch.Load(Name)

        Me.tbName.Text = ObjDispatch.Name
        Me.chkActive.Checked = ObjDispatch.Active
        Me.chkBillable.Checked = ObjDispatch.Billable

        ' The name is the key passed to Load, so locking it keeps the OK save on the same record.
        Me.tbName.ReadOnly = True

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim obj As New DispatchType

        obj.SetConnection(Me.m_objProperties.ConnectionObject)
        obj.Name = Me.tbName.Text
        obj.Active = Me.chkActive.Checked
        obj.Billable = Me.chkBillable.Checked

        ' On a failed save the dialog stays open with the user's input intact, so they can retry
        ' or cancel.
        If obj.Save Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Call ShowMessageBox("Error saving.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp("Enter Dispatch Types")

    End Sub
End Class

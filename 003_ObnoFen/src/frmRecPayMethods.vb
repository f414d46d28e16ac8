' Edits one row of the PayMethd table through a small dialog whose fields are built in code. The
' caller sets m_Prop and, to edit rather than add, OrgPayMethod, then calls Fill before showing
' the form. Fill loads the account list and, for an existing method, that row's values. OK
' validates the entries, writes the row back through an optimistic recordset keyed on the original
' name, and closes with DialogResult.OK.
Imports ADODB

''' <summary>
''' Adds or changes a payment method (PayMethd): its name, description, the kind of tender it is
''' (cash, check or credit card) and the account its payments go to.
''' </summary>
Public Class frmRecPayMethods
    Friend m_Prop As ESCProperties
    ''' <summary>
    ''' Key of the row being edited. When it is empty a new payment method is being added, and both
    ''' Fill and btnOK_Click test for that.
    ''' </summary>
    Friend OrgPayMethod As String = ""
    Private ReadOnly txtPayMethod As New TextBox With {.Width = 120, .CharacterCasing = CharacterCasing.Upper}
    Private ReadOnly txtDesc As New TextBox With {.Width = 220}
    Private ReadOnly cbType As New ctlADOFillCombo With {.Width = 140}
    Private ReadOnly cbAccount As New ctlADOFillCombo With {.Width = 220}
    Private ReadOnly chkInactive As New CheckBox With {.Text = "Inactive", .AutoSize = True}

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Each entry pairs a label text with its control. The loop puts the label in column 0 and
        ' the control in column 1 of the same table row, which is why the checkbox gets an empty
        ' label.
        Dim rows As Object()() = {New Object() {"Payment method", txtPayMethod}, New Object() {"Description", txtDesc}, New Object() {"Tender type", cbType},
            New Object() {"Deposit account", cbAccount}, New Object() {"", chkInactive}}
        For r As Integer = 0 To rows.Length - 1
            tlpFields.Controls.Add(New Label With {.Text = rows(r)(0), .AutoSize = True}, 0, r)
            tlpFields.Controls.Add(CType(rows(r)(1), Control), 1, r)
        Next
        ' The tender type is stored as a one-letter code: Cash as A, Check as X and Credit Card as
        ' R.
        cbType.AddNameValue("Cash", "A", False)
        cbType.AddNameValue("Check", "X", False)
        cbType.AddNameValue("Credit Card", "R", False)
    End Sub

    Friend Sub Fill()
        cbAccount.SetConnection(m_Prop.ConnectionObject)
        cbAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.AccountWithTotalling)
        ' Accounts are filled first so that the stored account value can be selected in the combo
        ' below.
        If OrgPayMethod.Length = 0 Then Return
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT * FROM [PayMethd] WHERE [PayMethod] = ?", OrgPayMethod)
        If Not rs.EOF Then
            txtPayMethod.Text = rs.Fields("PayMethod").Value & ""
            txtDesc.Text = rs.Fields("Desc").Value & ""
            cbType.Value = rs.Fields("Type").Value & ""
            cbAccount.Value = rs.Fields("Account").Value & ""
            chkInactive.Checked = ObjectToBoolean(rs.Fields("PayMethodInactive").Value)
        End If
        rs.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim szPayMethod As String = txtPayMethod.Text.Trim
        If szPayMethod.Length = 0 OrElse cbType.Value.Length = 0 Then
            ShowMessageBox("Enter the payment method and its tender type.", MsgBoxStyle.Exclamation, "Payment Method")
            Return
        End If
        ' When editing, the row is looked up by its original key, so a renamed method updates that
        ' same row instead of adding another. When adding, the new name itself is looked up to
        ' catch a duplicate.
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockOptimistic, "SELECT * FROM [PayMethd] WHERE [PayMethod] = ?", IIf(OrgPayMethod.Length > 0, OrgPayMethod, szPayMethod))
        ' If no row is found a new one is inserted, and this also happens when the row being
        ' edited is no longer there.
        If rs.EOF Then
            rs.AddNew()
        ElseIf OrgPayMethod.Length = 0 Then
            rs.Close()
            ShowMessageBox("Payment method " & szPayMethod & " already exists.", MsgBoxStyle.Exclamation, "Payment Method")
            Return
        End If
        rs.Fields("PayMethod").Value = szPayMethod
        rs.Fields("Desc").Value = txtDesc.Text.Trim
        rs.Fields("Type").Value = cbType.Value
        rs.Fields("Account").Value = cbAccount.Value
        ' The inactive flag is stored as -1 for true and 0 for false.
        rs.Fields("PayMethodInactive").Value = IIf(chkInactive.Checked, -1, 0)
        rs.Update()
        rs.Close()
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class

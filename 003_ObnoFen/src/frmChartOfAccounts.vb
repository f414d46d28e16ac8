' AddNew and Modify each prepare the form through Setup, which sets the controllers' connection
' and fills the category, parent and vendor lists; Modify then loads the account into the model
' and the controls. OK copies the controls back into the model, validates it, and then adds or
' modifies it depending on how the form was opened. Option Strict Off lets the selected category,
' held as an Object, be assigned to the model's enum without a cast.
Option Strict Off
Option Explicit On

''' <summary>
''' An account of the chart of accounts (COA), over SolveTia's chart-of-accounts controller: its
''' number, description, category, the account it totals into, its accrual vendor.
''' </summary>
Friend Class frmChartOfAccounts

    ''' <summary>
    ''' The model being edited; m_bNew decides whether OK calls Add or Modify.
    ''' </summary>
    Private m_Model As SolveTia.Models.ChartOfAccountModel
    Private m_bNew As Boolean
    Private m_bQBOpen As Boolean
    Private m_QB As Object
    Private m_szUser As String = ""

    Private Sub Setup(ByVal Conn As SolveTia.DatabaseConnection, ByVal QBOpen As Boolean, ByVal QB As Object, ByVal User As String)
        ' The connection is set on the controllers' base type, so it applies to every later
        ' controller call, not just to this form's.
        SolveTia.SQLControllers.SQLControllerBase.Conn = Conn
        m_bQBOpen = QBOpen
        m_QB = QB
        m_szUser = User
        ' Every category except the error value is listed as an enum value, so assigning the
        ' model's Category to SelectedItem selects the matching entry.
        For Each c As SolveTia.Models.ChartOfAccountModel.CategoryEnum In [Enum].GetValues(GetType(SolveTia.Models.ChartOfAccountModel.CategoryEnum))
            If c <> SolveTia.Models.ChartOfAccountModel.CategoryEnum.eAccountCatError Then cbCategory.Items.Add(c)
        Next
        cbParent.SetConnection(Conn)
        ' The parent list is filled with the accounts that can take totals.
        cbParent.FillNameValue(ctlADOFillCombo.FillTypeEnum.AccountWithTotalling, "", "", False)
        cbVendor.SetConnection(Conn)
        cbVendor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Vendor, "", "", False)
    End Sub

    Public Sub AddNew(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties, ByVal QBOpen As Boolean, ByVal QB As Object, ByVal User As String)
        Setup(Conn, QBOpen, QB, User)
        m_bNew = True
        ' A new account starts active and in the overhead category.
        m_Model = New SolveTia.Models.ChartOfAccountModel With {.Active = True, .Category = SolveTia.Models.ChartOfAccountModel.CategoryEnum.eAccountCatOverhead}
        chkActive.Checked = True
        cbCategory.SelectedItem = m_Model.Category
    End Sub

    Public Sub Modify(ByVal Conn As SolveTia.DatabaseConnection, ByVal Prop As ESCProperties, ByVal Account As Object, ByVal QBOpen As Boolean, ByVal QB As Object, ByVal User As String)
        Setup(Conn, QBOpen, QB, User)
        ' The account text is turned into its ID, and the model is loaded by that ID.
        m_Model = SolveTia.SQLControllers.ChartOfAccountController.Load(SolveTia.SQLControllers.ChartOfAccountController.IDFromAccount(CStr(Account)))
        tbAccount.Text = m_Model.AccountNumber
        tbDesc.Text = m_Model.Description
        cbCategory.SelectedItem = m_Model.Category
        cbParent.Value = m_Model.ParentID
        cbVendor.Value = m_Model.AccrualVendorID
        chkTotaling.Checked = m_Model.IsTotalingAccount
        chkActive.Checked = m_Model.Active
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_Model.AccountNumber = tbAccount.Text.Trim
        ' The sort key is set to the account number.
        m_Model.AccountSort = m_Model.AccountNumber
        m_Model.Description = tbDesc.Text.Trim
        ' If no category is selected, the model keeps the category it already has.
        If cbCategory.SelectedItem IsNot Nothing Then m_Model.Category = cbCategory.SelectedItem
        m_Model.ParentID = CStr(cbParent.Value)
        m_Model.AccrualVendorID = CStr(cbVendor.Value)
        m_Model.IsTotalingAccount = chkTotaling.Checked
        m_Model.Active = chkActive.Checked
        Try
            ' Validation and the save both throw on failure; the message is shown and the form
            ' stays open for correction.
            m_Model.Validate()
            If m_bNew Then
                SolveTia.SQLControllers.ChartOfAccountController.Add(m_Model)
            Else
                SolveTia.SQLControllers.ChartOfAccountController.Modify(m_Model)
            End If
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

' Moves history records from one customer location to another. Each side has a customer box and a
' location box; choosing a customer, through autocomplete or the search dialog, or entering a
' location refreshes that side's address panel. The transfer button checks both sides are filled
' and differ and that the target location exists. It then rewrites CustNo and LocNo in History and
' then HistLed. Both Set methods must run before the form is shown.
Imports SolveTia

Friend Class frmHistoryTransfer
    Inherits System.Windows.Forms.Form

    Private m_objConn As DatabaseConnection = Nothing
    Private m_objProperties As RENBEDORProperties = Nothing

    Public Sub SetConnectionObject(ByVal objConn As DatabaseConnection)

        m_objConn = objConn ' This is so our users conn will remain alive

    End Sub

    ''' <summary>
    ''' Configures both customer boxes: entries must come from the Customer list, showing FullName
    ''' and keeping CustNo, with an autofill filter of CustomerInactive = 0. Autocomplete queries
    ''' through the properties object's connection, not m_objConn.
    ''' </summary>
    Public Sub SetPropertiesObject(ByVal objProperties As RENBEDORProperties)

        m_objProperties = objProperties

        txtFromCustNo.RequireListEntry = True
        txtFromCustNo.SetConnection(m_objProperties.ConnectionObject)
        txtFromCustNo.SetNameValue("Customer", "FullName", "CustNo")
        txtFromCustNo.AutoFillFilter = "CustomerInactive = 0"
        txtFromCustNo.AutoFillFilterField = "CustomerInactive"
        txtToCustNo.RequireListEntry = True
        txtToCustNo.SetConnection(m_objProperties.ConnectionObject)
        txtToCustNo.SetNameValue("Customer", "FullName", "CustNo")
        txtToCustNo.AutoFillFilter = "CustomerInactive = 0"
        txtToCustNo.AutoFillFilterField = "CustomerInactive"

    End Sub

    Private Sub frmHistoryTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Opens the customer search seeded with the typed text. On a pick, both the returned value and
    ''' the box take the customer, and the location box gets the chosen location padded to five
    ''' digits, so 7 becomes 00007. A cancelled search changes nothing.
    ''' </summary>
    Private Sub txtFromCustNo_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles txtFromCustNo.DropDown

        Dim objSearch As ICustSearch

        objSearch = New CustSearch()
        objSearch.SetSearch(DefaultValue)

        If objSearch.Show(m_objConn, m_objProperties) Then
            ReturnValue = objSearch.CustomerNumber
            txtFromCustNo.Value = objSearch.CustomerNumber
            txtFromLocNo.Text = Format$(Val(objSearch.LocationNumber), "00000")
        End If

    End Sub

    ''' <summary>
    ''' Defaulting an empty location to 00001 means the address lookup below never runs without a
    ''' location.
    ''' </summary>
    Private Sub txtFromCustNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFromCustNo.Validating

        If String.IsNullOrEmpty(txtFromCustNo.Text) = False Then

            If txtFromLocNo.TextLength = 0 Then
                txtFromLocNo.Text = "00001"
            End If

            FillFromAddress()

        End If

    End Sub

    ''' <summary>
    ''' Val reads leading digits, so 42 and 42x both become 00042, and text with no leading number
    ''' becomes 00000. An empty box triggers no lookup.
    ''' </summary>
    Private Sub txtFromLocNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFromLocNo.Validating

        If txtFromLocNo.TextLength > 0 Then
            txtFromLocNo.Text = Format$(Val(txtFromLocNo.Text), "00000")
            FillFromAddress()
        End If

    End Sub

    ''' <summary>
    ''' Same as the from-side search, filling the to-side boxes.
    ''' </summary>
    Private Sub txtToCustNo_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles txtToCustNo.DropDown

        Dim objSearchattical As ICustSearch

        objSearchattical = New CustSearch()
        objSearchattical.SetSearch(DefaultValue)

        If objSearchattical.Show(m_objConn, m_objProperties) = True Then
            ReturnValue = objSearchattical.CustomerNumber
            txtToCustNo.Value = objSearchattical.CustomerNumber
            txtToLocNo.Text = Format$(Val(objSearchattical.LocationNumber), "00000")
        End If

    End Sub

    Private Sub txtToCustNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtToCustNo.Validating

        If String.IsNullOrEmpty(txtToCustNo.Text) = False Then

            If txtToLocNo.TextLength = 0 Then
                txtToLocNo.Text = "00001"
            End If

            FillToAddress()

        End If

    End Sub

    Private Sub txtToLocNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtToLocNo.Validating

        If txtToLocNo.TextLength > 0 Then
            txtToLocNo.Text = Format$(Val(txtToLocNo.Text), "00000")
            FillToAddress()
        End If

    End Sub

    ''' <summary>
    ''' Shows the name and location for the from side, looked up through m_objConn.
    ''' </summary>
    Private Sub FillFromAddress()

        With objFromCustomerAddress
            .SetConnection(m_objConn)
            .Fill(txtFromCustNo.Value, txtFromLocNo.Text, ctlAddressFrame.eDisplayType.NameAndLoc)
        End With

    End Sub

    Private Sub FillToAddress()

        With objToCustomerAddress
            .SetConnection(m_objConn)
            .Fill(txtToCustNo.Value, txtToLocNo.Text, ctlAddressFrame.eDisplayType.NameAndLoc)
        End With

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        modShowHelp.ShowHelp("Transfer History")
    End Sub

    ''' <summary>
    ''' Prepares text for a quoted SQL literal. Concatenating with an empty string turns Nothing
    ''' into empty text, and each single quote is doubled, so ab'c becomes ab''c.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return CStr("" & value).Replace("'", "''")
    End Function

    Private Sub cmdTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTransfer.Click

        ' if they have selected both fields, make sure that there is a customer № and a... if not, error out.

        Dim objRecordset As Recordset

        If Len(txtFromCustNo.Value) = 0 Or Len(txtToCustNo.Value) = 0 Or txtFromLocNo.Text.Trim() = "" Or txtToLocNo.Text = "" Then
            modUtilsBase.ShowMessageBox("Either a Customer Number or Location is blank.  Cannot Transfer.", MsgBoxStyle.Critical, "Error")
            txtFromCustNo.Focus()
            Exit Sub
        End If

        ' VC-2475 - Check for the transaction happening in the same Customer
        If txtFromCustNo.Value = txtToCustNo.Value And txtFromLocNo.Text.Trim() = txtToLocNo.Text.Trim() Then
            ' A transfer onto the same customer and location would leave every row as it was.
            modUtilsBase.ShowMessageBox("Cannot transfer to the same customer and location.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        modUtils.BeginWaitCursor()

        objRecordset = New Recordset
        ' Only checks that the target customer has this location row. If none is found, the wait
        ' cursor ends before the message and the form stays open.
        objRecordset.Open("SELECT LocNo FROM Location WHERE CustNo = '" & SqlText(txtToCustNo.Value) & "' and LocNo = '" & SqlText(txtToLocNo.Text.Trim()) & "';", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If objRecordset.EOF Then
            objRecordset.Close()
            objRecordset = Nothing
            modUtils.EndWaitCursor()
            modUtilsBase.ShowMessageBox("Could not find Customer Location.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        objRecordset.Close()
        objRecordset = Nothing

        ' From here, errors are recorded in Err instead of being raised. HistLed is updated only
        ' if the History update succeeded, and one Err check after both statements chooses the
        ' message.
        On Error Resume Next
        m_objConn.Execute("UPDATE History SET CustNo = '" & SqlText(txtToCustNo.Value) & "', LocNo = '" & SqlText(txtToLocNo.Text.Trim()) & "' WHERE CustNo = '" & SqlText(txtFromCustNo.Value) & "' and LocNo = '" & SqlText(txtFromLocNo.Text.Trim()) & "';")
        If Err.Number = 0 Then
            m_objConn.Execute("UPDATE HistLed SET CustNo = '" & SqlText(txtToCustNo.Value) & "', LocNo = '" & SqlText(txtToLocNo.Text.Trim()) & "' WHERE CustNo = '" & SqlText(txtFromCustNo.Value) & "' and LocNo = '" & SqlText(txtFromLocNo.Text.Trim()) & "';")
        End If

        If Err.Number <> 0 Then
            modUtils.EndWaitCursor()
            modUtilsBase.ShowMessageBox("Could not transfer history - most likely the customer you are transfering TO has conflicting history records and the records can not be merged.", MsgBoxStyle.Critical, "Error")
        Else
            modUtils.EndWaitCursor()
            modUtilsBase.ShowMessageBox("History records were transferred from customer " & txtFromCustNo.Value & " to " & txtToCustNo.Value, MsgBoxStyle.Information, "Done.")
        End If

        modUtils.EndWaitCursor()

        ' The form closes with OK after the update step, whichever message was shown. The
        ' wrapper's ShowDialog therefore returns True in both cases.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        ' Cancel makes the wrapper's ShowDialog return False.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub txtFromCustNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromCustNo.Load
    End Sub
End Class

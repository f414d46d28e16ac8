''' <summary>
''' Adds or edits one sales sort code (SlSort) through the SalesSortCode record. Call AddNew or
''' Modify before showing it; OK saves and closes with DialogResult.OK.
''' </summary>
Friend Class frmSalesSortCodes
    Inherits System.Windows.Forms.Form

    Private m_SortCode As New SalesSortCode
    ' The code the record was loaded under; empty for a new one.
    Private m_szCode As String = ""

    Public Sub AddNew(ByRef Prop As ESCProperties)
        Me.Text = "Add New Sales Sort Code"
        m_SortCode.SetProperties(Prop)
        m_szCode = ""
        txtSortCode.Text = ""
        txtDescription.Text = ""
        txtSortCode.ReadOnly = False
    End Sub

    Public Sub Modify(ByRef Prop As ESCProperties, ByVal Code As String)
        m_SortCode.SetProperties(Prop)
        m_szCode = Code
        Me.Text = "Edit " & Code
        If m_SortCode.Load(Code) Then
            txtSortCode.Text = m_SortCode.SortCode
            txtDescription.Text = m_SortCode.Description
        End If
        ' The code is the key, so it cannot change while editing.
        txtSortCode.ReadOnly = True
        txtSortCode.TabStop = False
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtSortCode.Text.Trim.Length = 0 Then
            ShowMessageBox("You must provide a name for the sort code.", MsgBoxStyle.Critical, "Error")
            txtSortCode.Focus()
            Return
        End If
        With m_SortCode
            .SortCode = txtSortCode.Text.Trim
            .Description = txtDescription.Text.Trim
            If Not .Save(m_szCode) Then
                ShowMessageBox(.ErrorMessage, MsgBoxStyle.Exclamation, "Error")
                Return
            End If
        End With
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Enter Sales Sort Codes")
    End Sub

End Class

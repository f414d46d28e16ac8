Imports SolveTia

''' <summary>
''' Adds or edits one ZipCodes row (zip, city, state). Call AddNew or Modify before showing it; OK
''' writes the row and closes with DialogResult.OK.
''' </summary>
Friend Class frmZipCode
    Inherits System.Windows.Forms.Form

    Private m_objConn As DatabaseConnection
    Private m_bAddMode As Boolean = False
    ' The key of the row being edited (zip and city together are the key).
    Private m_szZip As String = ""
    Private m_szCity As String = ""

    Public Sub AddNew(ByRef Conn As DatabaseConnection)
        Me.Text = "Add New Zip Code"
        m_objConn = Conn
        m_bAddMode = True
        txtZip.Text = ""
        txtCity.Text = ""
        txtState.Text = ""
    End Sub

    ''' <summary>Loads the first city listed under the zip code.</summary>
    Public Sub Modify(ByRef Conn As DatabaseConnection, ByVal Zip As String)
        Me.Text = "Edit " & Zip
        m_objConn = Conn
        m_bAddMode = False
        With ParamOpen(m_objConn, ADODB.LockTypeEnum.adLockReadOnly, "SELECT * FROM ZipCodes WHERE Zip = ? ORDER BY City", Zip)
            If Not .EOF Then
                m_szZip = .Fields("Zip").Value.ToString.Trim
                m_szCity = .Fields("City").Value.ToString.Trim
                txtZip.Text = m_szZip
                txtCity.Text = m_szCity
                txtState.Text = .Fields("State").Value.ToString.Trim
            End If
            .Close()
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtZip.TextLength = 0 Or txtCity.TextLength = 0 Then
            ShowMessageBox("You must enter a zip code and a city.", MsgBoxStyle.Critical, "Error")
            txtZip.Focus()
            Return
        End If

        ' A new pair, or an edited pair that changed, must not be there already.
        If m_bAddMode Or txtZip.Text.Trim <> m_szZip Or txtCity.Text.Trim <> m_szCity Then
            Dim bExists As Boolean
            With ParamOpen(m_objConn, ADODB.LockTypeEnum.adLockReadOnly, "SELECT Zip FROM ZipCodes WHERE Zip = ? AND City = ?", txtZip.Text.Trim, txtCity.Text.Trim)
                bExists = Not .EOF
                .Close()
            End With
            If bExists Then
                ShowMessageBox("That zip code is already listed for " & txtCity.Text.Trim, MsgBoxStyle.Exclamation, "Error")
                Return
            End If
        End If

        With ParamOpen(m_objConn, ADODB.LockTypeEnum.adLockOptimistic, "SELECT * FROM ZipCodes WHERE Zip = ? AND City = ?", m_szZip, m_szCity)
            If m_bAddMode Or .EOF Then
                .AddNew()
            Else
                .Edit()
            End If
            .Fields("Zip").Value = txtZip.Text.Trim
            .Fields("City").Value = txtCity.Text.Trim
            .Fields("State").Value = txtState.Text.Trim
            .Update()
            .Close()
        End With

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Setup Zip Codes")
    End Sub

End Class

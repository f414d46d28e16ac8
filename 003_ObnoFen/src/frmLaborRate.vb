' Adds or edits one customer labor rate through a single LaborRate record. AddNew or Modify
' connects the record and fills the fields. OK validates the name, copies the fields back and
' saves under the ID Modify was given, or an empty ID for a new rate. A failed save keeps the
' dialog open.
Imports SolveTia

''' <summary>
''' Adds or edits one customer labor rate (CustLaborRate) through the LaborRate record. Call AddNew
''' or Modify before showing it; OK saves and closes with DialogResult.OK.
''' </summary>
Friend Class frmLaborRate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reused for the whole life of the form. Modify loads into it and OK writes the fields into
    ''' the same object before saving.
    ''' </summary>
    Private m_LaborRate As New LaborRate
    ''' <summary>
    ''' Stays empty for a new rate. Save receives this ID, so it tells an insert from an update of a
    ''' loaded rate.
    ''' </summary>
    Private m_szID As String = ""

    ''' <summary>The record reads and writes through the connection of a properties object.</summary>
    Private Sub SetConnection(ByRef Conn As DatabaseConnection)
        Dim objProperties As New ESCProperties
        objProperties.ConnectionObject = Conn
        m_LaborRate.SetProperties(objProperties)
    End Sub

    Public Sub AddNew(ByRef Conn As DatabaseConnection)
        Me.Text = "Add New Labor Rate"
        SetConnection(Conn)
        m_szID = ""
        txtName.Text = ""
        txtLabor.Text = "0.00"
        txtHelper.Text = "0.00"
        chkInactive.Checked = False
    End Sub

    Public Sub Modify(ByRef Conn As DatabaseConnection, ByVal ID As String)
        SetConnection(Conn)
        m_szID = ID
        ' A failed load shows the error but does not stop. The fields are still filled from
        ' whatever the record holds.
        If Not m_LaborRate.Load(ID) Then
            ShowMessageBox("Error loading the labor rate: " & m_LaborRate.ErrorMessage, MsgBoxStyle.Critical, "Error")
        End If
        Me.Text = "Edit " & m_LaborRate.Name
        txtName.Text = m_LaborRate.Name
        txtLabor.Text = Format(m_LaborRate.qf, "0.00")
        txtHelper.Text = Format(m_LaborRate.HelperRate, "0.00")
        ' The record stores Active while the form shows Inactive, so the value is inverted here
        ' and again on save.
        chkInactive.Checked = Not m_LaborRate.Active
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtName.Text.Trim.Length = 0 Then
            ShowMessageBox("You must provide a name for the labor rate.", MsgBoxStyle.Critical, "Error")
            txtName.Focus()
            Return
        End If
        With m_LaborRate
            .Name = txtName.Text.Trim
            ' Val reads leading digits and ignores the rest, so "12.5/hr" saves 12.5 and text
            ' without a number saves 0.
            .qf = Val(txtLabor.Text)
            .HelperRate = Val(txtHelper.Text)
            .Active = Not chkInactive.Checked
            ' When Save fails, its message is shown and the dialog stays open with the entries
            ' intact.
            If Not .Save(m_szID) Then
                ShowMessageBox(.ErrorMessage, MsgBoxStyle.Critical, "Error")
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
        ShowHelp("Enter Customer Labor Rates")
    End Sub

End Class

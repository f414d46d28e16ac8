' Lets the user add or edit one payment term by copying the dialog's fields into a Terms object
' and saving it. AddNew or Modify first stores the connection and properties, which makes a fresh
' Terms, and then fills the controls. The ITermsForm members call these with the stored connection
' and properties and then show the form modally. On OK the fields are copied into m_Terms and
' saved under m_TermID, which is empty when adding. The saved term is then looked up by name, so
' SelectedTermsID holds the key of the row just saved.
Imports SolveTia

''' <summary>
''' Adds or edits one payment term through the Terms record. Call AddNew or Modify before showing
''' it; OK saves and closes with DialogResult.OK, a refused save keeps the dialog open.
''' </summary>
Public Class frmTerms
    Implements ITermsForm

    Private m_objConn As DatabaseConnection
    Private m_objProperties As ESCProperties
    Private m_Terms As Terms
    ''' <summary>
    ''' Key passed to Terms.Save. It is empty after AddNew and holds the loaded ID after Modify.
    ''' After a successful save it is refreshed from LoadByName.
    ''' </summary>
    Private m_TermID As String = ""

    Public Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection) Implements ITermsForm.SetConnection
        m_objConn = obj
    End Sub

    Public Sub SetProperties(ByRef obj As ESCProperties) Implements ITermsForm.SetProperties
        m_objProperties = obj
        ' Each call replaces m_Terms, so nothing from an earlier Load or Save carries over.
        m_Terms = New Terms
        m_Terms.SetProperties(m_objProperties)
    End Sub

    Public Sub AddNew(ByRef Conn As DatabaseConnection, ByRef Prop As ESCProperties)
        SetConnection(Conn)
        SetProperties(Prop)
        Me.Text = "Add New Terms"
        ' OK passes this empty key to Save for a new term.
        m_TermID = ""
        txtTerm.Text = ""
        ' Checking the option raises CheckedChanged, which enables the Standard frame and disables
        ' the DateDriven one.
        optStandard.Checked = True
        txtNetDue.Text = "0"
        txtPaidWithin.Text = "0"
        txtNetDueDay.Text = "0"
        txtNxtMoDay.Text = "0"
        txtDiscDay.Text = "0"
        txtDiscount.Text = "0"
    End Sub

    ''' <summary>Loads the term; False (and Cancel) when it is not found.</summary>
    Public Function Modify(ByRef Conn As DatabaseConnection, ByRef Prop As ESCProperties, ByVal TermID As String) As Boolean
        SetConnection(Conn)
        SetProperties(Prop)
        If Not m_Terms.Load(TermID) Then
            ShowMessageBox("Error loading terms: " & m_Terms.ErrorMessage, MsgBoxStyle.Critical, "Error")
            ' The form has not been shown here, so ITermsForm_Modify returns False without showing
            ' it at all.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Return False
        End If
        m_TermID = TermID
        Me.Text = "Edit " & m_Terms.Term
        txtTerm.Text = m_Terms.Term
        ' If Type matches neither value, both options end up clear and both frames keep their last
        ' state.
        optStandard.Checked = (m_Terms.Type = Terms.Types.Standard)
        optDateDriven.Checked = (m_Terms.Type = Terms.Types.DateDriven)
        txtNetDue.Text = CStr(m_Terms.NetDue)
        txtPaidWithin.Text = CStr(m_Terms.PaidWithin)
        txtNetDueDay.Text = CStr(m_Terms.NetDueDay)
        txtNxtMoDay.Text = CStr(m_Terms.NxtMoDay)
        txtDiscDay.Text = CStr(m_Terms.DiscDay)
        txtDiscount.Text = CStr(m_Terms.Discount)
        Return True
    End Function

    Private Function ITermsForm_AddNew() As Boolean Implements ITermsForm.AddNew
        AddNew(m_objConn, m_objProperties)
        ' Only btnOK sets OK, after a successful save; Cancel or closing the window gives False.
        Return ShowDialog() = System.Windows.Forms.DialogResult.OK
    End Function

    Private Function ITermsForm_Modify(ByVal TermID As String) As Boolean Implements ITermsForm.Modify
        If Not Modify(m_objConn, m_objProperties, TermID) Then Return False
        Return ShowDialog() = System.Windows.Forms.DialogResult.OK
    End Function

    ''' <summary>The name of the term saved last.</summary>
    Public ReadOnly Property SelectedTerms() As String Implements ITermsForm.SelectedTerms
        Get
            Return m_Terms.Term
        End Get
    End Property

    Public ReadOnly Property SelectedTermsID() As String Implements ITermsForm.SelectedTermsID
        Get
            Return m_TermID
        End Get
    End Property

    Private Sub optStandard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optStandard.CheckedChanged, optDateDriven.CheckedChanged
        ' Both options share this handler and a toggle raises it twice, once for each option. Each
        ' frame is recomputed from the current state, so the order of the two events does not
        ' matter.
        fraStandard.Enabled = optStandard.Checked
        fraDateDriven.Enabled = optDateDriven.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If txtTerm.Text.Trim.Length = 0 Then
            ShowMessageBox("You must provide a name for the terms.", MsgBoxStyle.Critical, "Error")
            txtTerm.Focus()
            Return
        End If

        With m_Terms
            .Term = txtTerm.Text.Trim
            .Type = IIf(optDateDriven.Checked, Terms.Types.DateDriven, Terms.Types.Standard)
            ' Val reads only the leading number, so "12 days" gives 12 and "abc" gives 0. CInt
            ' then rounds to even, so "2.5" gives 2 and "3.5" gives 4.
            .NetDue = CInt(Val(txtNetDue.Text))
            .PaidWithin = CInt(Val(txtPaidWithin.Text))
            .NetDueDay = CInt(Val(txtNetDueDay.Text))
            .NxtMoDay = CInt(Val(txtNxtMoDay.Text))
            .DiscDay = CInt(Val(txtDiscDay.Text))
            ' The discount is kept as a Double, so any fraction typed is kept.
            .Discount = Val(txtDiscount.Text)
            ' On a refused save the dialog stays open and m_Terms keeps the new values, so OK can
            ' simply be pressed again.
            If Not .Save(m_TermID) Then
                ShowMessageBox("Error saving terms: " & .ErrorMessage, MsgBoxStyle.Critical, "Error")
                Return
            End If
        End With

        ' If the lookup by name fails, m_TermID keeps its earlier value, which is still "" after
        ' an add.
        If m_Terms.LoadByName(m_Terms.Term) Then m_TermID = m_Terms.TermID

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Setup Terms")
    End Sub

End Class

''' <summary>
''' Collects the settings for a new payroll form in a modal dialog: its name, contact, email and
''' batch, whether it is per-employee, and whether to copy an existing form, use a template or start
''' blank. The caller must pass a database connection through SetConnection before showing the form,
''' and may preset the properties first. On Load the form fills the list of existing payroll forms
''' and the batch list from the Forms table, restores the preset batch and enables the form list
''' only for the copy option. OK validates the input and closes with DialogResult.OK, and the caller
''' then reads the results through the properties, which read straight from the controls.
''' </summary>
Friend Class frmCustomFormsNewPayroll
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Used by both loading queries, so it has to be set before Load runs.
    ''' </summary>
    Private m_objConnection As SolveTia.DatabaseConnection = Nothing
    ''' <summary>
    ''' Keeps the batch given to the Batch setter so that Load can put it back after LoadBatch has
    ''' rebuilt the combo's items.
    ''' </summary>
    Private m_szBatch As String = ""

    Public Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection)
        m_objConnection = obj
    End Sub

    Public Property Batch() As String
        Get
            Return cbBatch.Text
        End Get
        Set(ByVal Value As String)
            cbBatch.Text = Value
            m_szBatch = Value
        End Set
    End Property

    Public Property PerEmployee() As Boolean
        Get
            ' Only index 0 means not per-employee, so any other index, including -1 when nothing
            ' is selected, reads as True.
            If cbPayrollFormType.SelectedIndex = 0 Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                cbPayrollFormType.SelectedIndex = 1
            Else
                cbPayrollFormType.SelectedIndex = 0
            End If
        End Set
    End Property

    Public Property FormName() As String
        Get
            Return tbName.Text
        End Get
        Set(ByVal Value As String)
            tbName.Text = Value
        End Set
    End Property
    Public Property Contact() As String
        Get
            Return tbContact.Text
        End Get
        Set(ByVal Value As String)
            tbContact.Text = Value
        End Set
    End Property
    Public Property Email() As String
        Get
            Return tbEmail.Text

        End Get
        Set(ByVal Value As String)
            tbEmail.Text = Value
        End Set
    End Property

    Public Property NameLocked() As Boolean
        Get
            Return tbName.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            tbName.ReadOnly = Value
            ' When locked, the name box drops out of the tab order and focus goes to the form-type
            ' combo, so the user starts at the first field they can edit.
            If Value = True Then
                tbName.TabStop = False
                cbPayrollFormType.Focus()
            Else
                tbName.TabStop = True
                tbName.Focus()
            End If
        End Set
    End Property

    Public ReadOnly Property AddMethod() As Integer
        Get
            ' Maps the creation choice to 0 for copying an existing form, 1 for a template and 2
            ' for blank, and falls back to 2 when no option is checked.
            If optExisting.Checked = True Then
                Return 0
            ElseIf optTemplate.Checked = True Then
                Return 1
            ElseIf optBlank.Checked Then
                Return 2
            Else
                Return 2
            End If
        End Get
    End Property

    Public ReadOnly Property ExistingForm() As String
        Get
            Return lstPayroll.Text
        End Get
    End Property

    Private Sub frmCustomFormsNewPayroll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadList()
        LoadBatch()
        ' Defaults to index 1 (per-employee) only when the PerEmployee setter has not already
        ' chosen an index.
        If cbPayrollFormType.SelectedIndex < 0 Then
            cbPayrollFormType.SelectedIndex = 1
        End If
        cbBatch.Text = m_szBatch
        EnableCreateOptions()
    End Sub

    Private Sub EnableCreateOptions()
        ' The form list can be used only for the copy option, and if no option is checked its
        ' state is left unchanged.
        If optExisting.Checked = True Then
            lstPayroll.Enabled = True
        ElseIf optTemplate.Checked = True Then
            lstPayroll.Enabled = False
        ElseIf optBlank.Checked Then
            lstPayroll.Enabled = False
        End If
    End Sub

    Private Sub LoadBatch()
        Dim rs As New SolveTia.Recordset
        Dim szTemp As String

        cbBatch.Items.Clear()
        ' The leading empty entry lets the user choose no batch.
        cbBatch.Items.Add("")

        With rs
            .Open("SELECT DISTINCT Batch FROM Forms", m_objConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do Until .EOF
                szTemp = CStr(.Fields("Batch").Value).Trim

                ' Values are trimmed, and entries that end up empty are skipped so that the blank
                ' first item appears only once.
                If szTemp <> "" Then
                    cbBatch.Items.Add(szTemp)
                End If
                .MoveNext()
            Loop
            .Close()
        End With
    End Sub

    Private Sub LoadList()
        Dim rs As New SolveTia.Recordset

        lstPayroll.Items.Clear()
        With rs
            ' Lists only forms with FormType 4 and sorts them by Priority before name, although
            ' only FormName is added to the list.
            .Open("SELECT InvType, FormName FROM Forms WHERE FormType = " & (4).ToString & " ORDER BY Priority, InvType, FormName", m_objConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do Until .EOF()
                lstPayroll.Items.Add(.Fields("FormName").Value)
                .MoveNext()
            Loop
            .Close()
        End With
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' On either failed check the dialog stays open with no DialogResult set, so the caller
        ' sees OK only when a name is given and a copy has a source form selected.
        If Len(tbName.Text) = 0 Then
            ShowMessageBox("You must name the form", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        If (optExisting.Checked And lstPayroll.SelectedIndex = -1) Then
            ShowMessageBox("You must select a form to base the new form on", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub tbName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbName.KeyPress
        Properstring((sender), e, False)
    End Sub

    Private Sub optBlank_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBlank.CheckedChanged
        EnableCreateOptions()
    End Sub

    Private Sub optExisting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExisting.CheckedChanged
        EnableCreateOptions()
    End Sub

    Private Sub optTemplate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTemplate.CheckedChanged
        EnableCreateOptions()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowHelp("Add Payroll Forms")
    End Sub
End Class

' Collects the settings for a new invoice form in a dialog: its name, its invoice type, how it is
' created, and an optional existing form to base it on. The caller must call SetConnection and
' SetLicense before showing it, because Load reads the license and LoadList queries the
' connection. On OK the choices are stored in fields that the read-only properties expose, so the
' caller reads them after DialogResult comes back OK. When FeatureDeluxe is off, POS and Credit
' POS are left out of both the type combo and the list of existing forms.
Imports SolveTia.Utilities
Friend Class frmCustomFormsNewInvoice

    Private m_szFormName As String = ""
    Private m_iInvoiceType As Integer = 0   '0=normal, 1=POS, 2=quote, 3=credit, 4=creditPOS, 5=nocharge, 6=callback, 7="intercompany"
    Private m_iAddMethod As Integer = 2     '0=existing, 1=template, 2=blank
    Private m_szExistingForm As String = ""

    Private m_objConnection As SolveTia.DatabaseConnection = Nothing
    Private m_objLicense As LansaZo = Nothing

    Public Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection)
        m_objConnection = obj
    End Sub

    Public Sub SetLicense(ByRef objLic As LansaZo)
        m_objLicense = objLic
    End Sub

    Public ReadOnly Property FormName() As String
        Get
            FormName = m_szFormName
        End Get
    End Property

    Public ReadOnly Property InvoiceType() As Integer
        Get
            InvoiceType = m_iInvoiceType
        End Get
    End Property

    Public ReadOnly Property AddMethod() As Integer
        Get
            AddMethod = m_iAddMethod
        End Get
    End Property

    Public ReadOnly Property ExistingForm() As String
        Get
            ExistingForm = m_szExistingForm
        End Get
    End Property

    Private Sub frmCustomFormsNewInvoice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With cboInvType

            .Items.Clear()
            .Items.Add("Normal")
            If m_objLicense.FeatureDeluxe = True Then
                .Items.Add("POS")
            End If
            .Items.Add("Quote")
            .Items.Add("Credit Memo")
            If m_objLicense.FeatureDeluxe = True Then
                .Items.Add("Credit POS")
            End If
            .Items.Add("No Charge")
            .Items.Add("Call Back")
            .Items.Add("Inter-Company Billing")
            ' Setting Text makes Normal the default choice each time the dialog loads.
            .Text = "Normal"
        End With

        Me.txtName.Text = ""
        LoadList()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If Len(txtName.Text) = 0 Then
            ShowMessageBox("You must name the form", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        ' Only the existing-form mode needs a list selection; template and blank modes go ahead
        ' without one.
        If optExisting.Checked = True And lstInvoice.SelectedIndex = -1 Then
            ShowMessageBox("You must select a form to base the new form on", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        m_szFormName = txtName.Text

        ' The code is taken from the item text rather than its index, so hiding the POS entries
        ' does not shift the numbers: Quote gives 2 whether or not POS is listed. Text that
        ' matches no case leaves the earlier value, 0 by default.
        Select Case cboInvType.Text
            Case "Normal" : m_iInvoiceType = 0
            Case "POS" : m_iInvoiceType = 1
            Case "Quote" : m_iInvoiceType = 2
            Case "Credit Memo" : m_iInvoiceType = 3
            Case "Credit POS" : m_iInvoiceType = 4
            Case "No Charge" : m_iInvoiceType = 5
            Case "Call Back" : m_iInvoiceType = 6
            Case "Inter-Company Billing" : m_iInvoiceType = 7
        End Select

        If optExisting.Checked = True Then
            m_iAddMethod = 0
        ElseIf optTemplate.Checked = True Then
            m_iAddMethod = 1
        ElseIf optBlank.Checked = True Then
            m_iAddMethod = 2
        End If

        ' This is copied in every mode, and it is an empty string when nothing is selected in the
        ' list.
        m_szExistingForm = lstInvoice.Text

        ' DialogResult is set before Close so that the code that showed the dialog sees OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

        ShowHelp("")

    End Sub

    Private Sub txtName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress

        Properstring(sender, e, False)

    End Sub

    ''' <summary>
    ''' The list is cleared first so that calling this again does not add duplicate entries.
    ''' </summary>
    Public Sub LoadList()
        Dim rsTemp As New SolveTia.Recordset

        Me.lstInvoice.Items.Clear()

        With rsTemp
            ' Only rows with FormType 0 are read, sorted by Priority, then InvType, then name. A
            ' forward-only, read-only cursor is enough for this single pass.
            .Open("SELECT InvType, FormName FROM Forms WHERE FormType = 0 ORDER BY Priority, InvType, FormName", m_objConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do While Not .EOF
                If m_objLicense.FeatureDeluxe = True Then
                    lstInvoice.Items.Add(.Fields("FormName").Value)
                Else
                    ' Without the deluxe feature, rows with InvType 1 or 4 are skipped. These are
                    ' the POS and Credit POS codes that the type combo also hides.
                    If .Fields("InvType").Value <> 1 And .Fields("InvType").Value <> 4 Then
                        lstInvoice.Items.Add(.Fields("FormName").Value)
                    End If
                End If
                .MoveNext()
            Loop

            .Close()
        End With
        rsTemp = Nothing
    End Sub

End Class

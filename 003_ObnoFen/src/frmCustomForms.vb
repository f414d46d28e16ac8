''' <summary>
''' The printed forms of one kind (invoices, purchase orders, statements, checks, payroll, deposits,
''' dispatches, 1099s): made new (from a form there is, the kind's standard layout or a blank page),
''' laid out in the designer, made the default of their invoice type, set inactive or deleted.
''' A form is kept in the Forms table, its layout in InvData.
''' </summary>
Public Class frmCustomForms

    ''' <summary>
    ''' Invoice type names, indexed by the InvType stored with each form. A stored 0 shows "Normal"
    ''' and 7 shows "Inter-Company Billing". FillList shows a name only for invoice forms whose
    ''' InvType falls in 0..7; any other form shows a blank type.
    ''' </summary>
    Private Shared ReadOnly s_InvoiceTypes() As String = {"Normal", "POS", "Quote", "Credit Memo", "Credit POS", "No Charge", "Call Back", "Inter-Company Billing"}

    Private m_objConn As SolveTia.DatabaseConnection
    Private m_objProperties As ESCProperties
    Private m_objLicense As LansaZo
    ''' <summary>
    ''' The kind of form this screen manages. The host sets it through FormType before the form
    ''' loads, because Load builds both the caption and the list from it. It defaults to invoices.
    ''' </summary>
    Private m_eFormType As ICustomForms.CustomFormType = ICustomForms.CustomFormType.eInvoice

    Public Sub New()
        InitializeComponent()
        ' The three columns hold the form name, the invoice type name, and a status of "Default"
        ' or "Inactive" with no caption.
        lvForms.Columns.Add("Form", 180)
        lvForms.Columns.Add("Type", 100)
        lvForms.Columns.Add("", 80)
    End Sub

    Public Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection)
        m_objConn = obj
    End Sub

    Public Sub SetProperties(ByRef obj As ESCProperties)
        m_objProperties = obj
    End Sub

    Public Sub SetLicense(ByRef objLic As LansaZo)
        m_objLicense = objLic
    End Sub

    Public Property FormType() As ICustomForms.CustomFormType
        Get
            Return m_eFormType
        End Get
        Set(ByVal value As ICustomForms.CustomFormType)
            m_eFormType = value
        End Set
    End Property

    ''' <summary>
    ''' The text of the first selected row is the FormName key that every button works on. It is ""
    ''' when nothing is selected, and each button treats that as nothing to do.
    ''' </summary>
    Private ReadOnly Property SelectedForm() As String
        Get
            If lvForms.SelectedItems.Count = 0 Then Return ""
            Return lvForms.SelectedItems(0).Text
        End Get
    End Property

    Private Sub frmCustomForms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Substring(1) drops the first character of the enum member's name, so eInvoice gives the
        ' caption "Custom Forms - Invoice".
        Me.Text = "Custom Forms - " & m_eFormType.ToString.Substring(1)
        FillList()
    End Sub

    Private Sub FillList()
        lvForms.Items.Clear()
        ' Only forms of this kind are listed, grouped by invoice type and then by name. The
        ' read-only lock is enough because the list is only displayed.
        Dim rs As SolveTia.Recordset = ParamOpen(m_objConn, ADODB.LockTypeEnum.adLockReadOnly, "SELECT FormName, InvType, [Default], Inactive FROM Forms WHERE FormType = ? ORDER BY InvType, FormName", CInt(m_eFormType))
        Do While Not rs.EOF
            Dim item As New ListViewItem(CStr(rs.Fields("FormName").Value))
            ' Appending "" turns a Null InvType into an empty string, and Val then gives 0. So an
            ' invoice form with no stored type shows as "Normal".
            Dim iType As Integer = CInt(Val(rs.Fields("InvType").Value & ""))
            item.SubItems.Add(IIf(m_eFormType = ICustomForms.CustomFormType.eInvoice AndAlso iType >= 0 AndAlso iType < s_InvoiceTypes.Length, s_InvoiceTypes(iType), ""))
            ' Default takes precedence over Inactive when both flags are set. Any nonzero value
            ' counts as set, so both 1 and -1 show the status.
            item.SubItems.Add(IIf(CBool(Val(rs.Fields("Default").Value & "") <> 0), "Default", IIf(CBool(Val(rs.Fields("Inactive").Value & "") <> 0), "Inactive", "")))
            lvForms.Items.Add(item)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>The standard layout of this kind of form.</summary>
    Private Sub CreateStandard(ByVal Design As clsDesignInvoice)
        Dim fms As New DesignDefaultForms
        Select Case m_eFormType
            ' Each kind builds its own standard layout into Design. A kind not listed here leaves
            ' Design as it was.
            Case ICustomForms.CustomFormType.eInvoice : fms.CreateDefaultInvoice(Design, True, True, "INVOICE", True)
            Case ICustomForms.CustomFormType.ePurchaseOrder : fms.CreateDefaultPO(Design)
            Case ICustomForms.CustomFormType.eStatement : fms.CreateDefaultStatement(Design, True)
            Case ICustomForms.CustomFormType.eBanking : fms.CreateDefaultPayablesCheck(Design)
            Case ICustomForms.CustomFormType.ePayroll : fms.CreateDefaultPayrollCheck(Design)
            Case ICustomForms.CustomFormType.eDeposit : fms.CreateDefaultDepositTicket(Design)
            Case ICustomForms.CustomFormType.eForm1099 : fms.CreateDefault1099(Design)
            Case ICustomForms.CustomFormType.eDispatch : fms.CreateDefaultDispatch(Design)
        End Select
    End Sub

    ''' <summary>Reads a form's layout into the design object; False when the form has none.</summary>
    Private Function LoadLayout(ByVal FormName As String, ByVal Design As clsDesignInvoice) As Boolean
        ' The layout passes through a temporary file in the application data folder: ReadImage
        ' writes the InvData blob there and LoadForm reads it back. DesignAndSave uses the same
        ' file name.
        Dim szFile As String = IO.Path.Combine(ApplicationDataPath(), "Form.TMP")
        Dim rs As SolveTia.Recordset = ParamOpen(m_objConn, ADODB.LockTypeEnum.adLockReadOnly, "SELECT InvData FROM Forms WHERE FormName = ?", FormName)
        ' AndAlso makes ReadImage run only when the row exists. A missing row, or a ReadImage that
        ' returns False, leaves the design untouched and returns False.
        Dim bFound As Boolean = Not rs.EOF AndAlso modADOLib.ReadImage(rs.Fields("InvData"), szFile)
        rs.Close()
        If bFound Then Design.LoadForm(szFile)
        Return bFound
    End Function

    ''' <summary>Lays the form out in the designer and keeps it unless the designer was cancelled.</summary>
    Private Function DesignAndSave(ByVal FormName As String, ByVal Design As clsDesignInvoice, ByVal IsNew As Boolean, ByVal InvoiceType As Integer) As Boolean
        ' Design opens the designer. If Cancelled is set afterwards, nothing is written and the
        ' Forms row stays as it was.
        Design.Design()
        If Design.Cancelled Then Return False
        Dim szFile As String = IO.Path.Combine(ApplicationDataPath(), "Form.TMP")
        Design.Save(szFile)
        ' The row is opened for update so that one routine covers both cases: a new name gets a
        ' row added with starting values, and an existing name is edited in place.
        Dim rs As SolveTia.Recordset = ParamOpen(m_objConn, ADODB.LockTypeEnum.adLockOptimistic, "SELECT * FROM Forms WHERE FormName = ?", FormName)
        If rs.EOF Then
            rs.AddNew()
            rs.Fields("FormName").Value = FormName
            rs.Fields("FormType").Value = CInt(m_eFormType)
            rs.Fields("InvType").Value = InvoiceType
            ' A new form starts as not the default and active. Making it the default is left to
            ' btnDefault.
            rs.Fields("Priority").Value = 0
            rs.Fields("Default").Value = 0
            rs.Fields("Inactive").Value = False
            rs.Fields("PackList").Value = 0
            rs.Fields("TotalDesc").Value = "TOTAL"
        Else
            rs.Edit()
        End If
        ' The version and layout are written for both new and edited forms. The layout blob is
        ' copied from the temporary file just saved.
        rs.Fields("version").Value = CStr(Design.Version)
        modADOLib.WriteImage(rs.Fields("InvData"), szFile)
        rs.Update()
        rs.Close()
        Return True
    End Function

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim szName As String, iMethod As Integer, szExisting As String, iInvType As Integer = 0
        If m_eFormType = ICustomForms.CustomFormType.eInvoice Then
            Dim frm As New frmCustomFormsNewInvoice
            frm.SetConnection(m_objConn)
            frm.SetLicense(m_objLicense)
            ' Only the invoice dialog supplies an invoice type. Every other kind saves iInvType 0.
            If frm.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return
            szName = frm.FormName : iMethod = frm.AddMethod : szExisting = frm.ExistingForm : iInvType = frm.InvoiceType
        ElseIf m_eFormType = ICustomForms.CustomFormType.ePayroll Then
            Dim frm As New frmCustomFormsNewPayroll
            frm.SetConnection(m_objConn)
            If frm.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return
            szName = frm.FormName : iMethod = frm.AddMethod : szExisting = frm.ExistingForm
        Else
            Dim objInput As IInputForm = New InputForm
            objInput.Setup("Name of the new form", "")
            ' A blank or cancelled name ends the command. Kinds other than invoice and payroll
            ' only ask for a name and always start from the standard layout (method 1).
            If Not objInput.Show() OrElse objInput.Text.Trim.Length = 0 Then Return
            szName = objInput.Text.Trim : iMethod = 1 : szExisting = ""
        End If
        ' The count is taken on FormName alone across all kinds, so a name already used by any
        ' kind is refused.
        If CInt(ScalarParams(m_objConn, 0, "SELECT COUNT(*) FROM Forms WHERE FormName = ?", szName)) > 0 Then
            ShowMessageBox("There is already a form named " & szName & ".", MsgBoxStyle.Exclamation, "Custom Forms")
            Return
        End If
        Dim design As New clsDesignInvoice
        ' Method 0 copies an existing form's layout and method 1 builds the standard layout. Any
        ' other value starts the designer on an empty design.
        Select Case iMethod
            Case 0 : LoadLayout(szExisting, design)
            Case 1 : CreateStandard(design)
        End Select
        ' The list is refreshed only when the new form was actually saved.
        If DesignAndSave(szName, design, True, iInvType) Then FillList()
        design.Dispose()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, lvForms.DoubleClick
        If SelectedForm.Length = 0 Then Return
        Dim design As New clsDesignInvoice
        ' A form with no stored layout opens on the standard one.
        If Not LoadLayout(SelectedForm, design) Then CreateStandard(design)
        ' IsNew False and invoice type 0 are passed here, but the row already exists, so the
        ' new-row fields are not written.
        DesignAndSave(SelectedForm, design, False, 0)
        design.Dispose()
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        If SelectedForm.Length = 0 Then Return
        ' The selected form's invoice type decides which group of forms loses its default.
        Dim iInvType As Integer = CInt(Val(ScalarParams(m_objConn, 0, "SELECT InvType FROM Forms WHERE FormName = ?", SelectedForm) & ""))
        ' Clearing every default in the group before setting the selected one leaves one default
        ' per kind and invoice type. Making a form the default also makes it active again.
        ParamExecute(m_objConn, "UPDATE Forms SET [Default] = 0 WHERE FormType = ? AND InvType = ?", CInt(m_eFormType), iInvType)
        ParamExecute(m_objConn, "UPDATE Forms SET [Default] = 1, Inactive = 0 WHERE FormName = ?", SelectedForm)
        FillList()
    End Sub

    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        If SelectedForm.Length = 0 Then Return
        ' Inactive is stored as -1. An inactive form cannot remain the default, so its Default
        ' flag is cleared at the same time.
        ParamExecute(m_objConn, "UPDATE Forms SET Inactive = -1, [Default] = 0 WHERE FormName = ?", SelectedForm)
        FillList()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If SelectedForm.Length = 0 Then Return
        ' The delete needs an explicit Yes. The layout lives in the same row, so it goes with the
        ' form.
        If ShowMessageBox("Delete the form " & SelectedForm & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Custom Forms") <> MsgBoxResult.Yes Then Return
        ParamExecute(m_objConn, "DELETE FROM Forms WHERE FormName = ?", SelectedForm)
        FillList()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Custom Forms")
    End Sub

End Class

Imports System.Threading
Imports SolveTia.Interfaces

Public Class frmPostMonthlyInvoices
    
    Private m_Agreements As List(Of Agreement)                                      'List of agreements for that have to be invoiced for this month
    Private m_Agreement As Integer = -1                                             'Index to currently active item in the above list
    Private m_objProperties As ESCProperties = Nothing                              'Database connection object
    Private m_objLicense As ILansaZo = Nothing                                   'Licensing object
    Private m_objQB As QBInterface = Nothing                                        'QuickBooks Interface Object
    Private m_objPT As PeachtreeInt = Nothing                                       'Peachtree Interface Object
    Private m_dtLogonDate As Date = Now.Date                                        'Logon Date
    Private m_szLogonName As String = ""                                            'Currently logged on user
    Private m_objSAInv As ServAgrInvoice                                            'Service Agreement Invoice object
    Private m_Invoices As New List(Of SalesRecord)                                  'List of Sales Records that have been posted
    Private m_InvoiceFormName As String = ""                                        'Invoice Form Name
    Private m_Type As String = ""                                                   'Agreement Type
    Private m_Progress As ProgressDisplay                                           'Progress object
    Private m_Percent As Integer                                                    'Loading Percentage Break
    Private m_PostPercent As Integer = 0                                            'Posting percentage break
    Private m_Error As String = ""                                                  'Error Messsage
    
    Private Class LoadAgreementPostList
        'Loads a list of agreements to be posted.
        'This is kinda ugly. A class, a shared event, and shared subs to do it.
        Shared Event DisplayProgress(ByVal percent As Integer)                      'Percent progress event
        Shared Function Load(ByVal m_objProperties As ESCProperties, ByVal m_dtLogonDate As Date, ByVal tbType As String) As List(Of Agreement)
            Dim objList As New List(Of Agreement)                           'List of agreeemnts to be posted
            ' DISTINCT is needed because the join yields one AgrInvoice row per matching line.
            ' Without it the same agreement would be loaded more than once.
            Dim szSQL As String = "SELECT DISTINCT ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo FROM ServAgr " _
                & "INNER JOIN AgrInvoice ON ServAgr.CustNo = AgrInvoice.CustNo and ServAgr.LocNo = AgrInvoice.LocNo and ServAgr.AgrmtNo = AgrInvoice.AgrmtNo "
            ' Only active agreements that have started by the logon date and have an AgrInvoice
            ' row for the logon month are listed.
            Dim szWhere As String = "WHERE InvBegin <= " & ConvertADODate(m_objProperties.ConnectionObject, m_dtLogonDate.ToShortDateString) _
                & " and [Month] = " & m_dtLogonDate.Month.ToString _
                & " and SAInactive = 0"
            ' An empty type loads every agreement type. The value is escaped with SQLStr before it
            ' goes into the quoted literal.
            If Not String.IsNullOrEmpty(tbType) Then
                szWhere = szWhere & " AND AgrmtType = '" & SQLStr(tbType) & "'"
            End If
            Dim szOrderBy As String = " ORDER BY ServAgr.CustNo, ServAgr.LocNo, ServAgr.AgrmtNo"
            Dim rs As New SolveTia.Recordset()
            rs.Open(szSQL & szWhere & szOrderBy, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Dim max As Integer = rs.RecordCount
            Dim i As Integer = 0
            Do While Not rs.EOF()
                Dim agr As New Agreement
                agr.SetProperties(m_objProperties)
                agr.Load(rs.Fields("CustNo").Value, rs.Fields("LocNo").Value, rs.Fields("AgrmtNo").Value)
                objList.Add(agr)
                rs.MoveNext()
                i += 1
                'Display the progress
                'Compute the percentage
                Dim percent As Double = CDbl(i) / CDbl(max) * 100.0
                RaiseEvent DisplayProgress(percent)
            Loop
            rs.Close()
            Return objList
        End Function
    End Class
    '------------------------------------------------------------------------------------------------------------------------------
    'Display form
    Public Shared Sub ShowForm(ByVal Parent As System.Windows.Forms.IWin32Window, ByVal m_objProperties As ESCProperties, ByVal m_LogonDate As Date, ByVal m_LogonName As String, ByVal m_objLicense As LansaZo, ByVal m_objQB As QBInterface, ByVal m_objPT As PeachtreeInt)
        'Check security
        Dim bSecure As Boolean = CheckPrivilege(m_objProperties.ConnectionObject, m_LogonName, "Post Monthly Invoices", False)
        ' Without the "Post Monthly Invoices" privilege nothing is shown.
        If bSecure Then
            Dim objShow As New frmPostMonthlyInvoices()
            'Set Properties
            objShow.SetPropertiesObject(m_objProperties)
            'Set Licenses
            objShow.SetLicenseObject(m_objLicense)
            'Set QB Interface
            objShow.SetQuickBooksObject(m_objQB)
            'Set Peachtree Interface
            objShow.SetPeachtreeObject(m_objPT)
            objShow.LogonDate = m_LogonDate
            objShow.LogonName = m_LogonName
            'Show the form
            If objShow.ShowDialog(Parent) = DialogResult.OK Then
                objShow.Dispose()
            Else
                objShow.Dispose()
            End If
        End If
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Interface objects
    'Get Properties Object
    Public Sub SetPropertiesObject(ByRef objProperties As ESCProperties)
        m_objProperties = objProperties
        'Create interface to Address Frame
        objBillingAddress.SetConnection(objProperties.ConnectionObject)
        objLocationAddress.SetConnection(objProperties.ConnectionObject)
    End Sub
    'Get License object
    Public Sub SetLicenseObject(ByRef Lic As ILansaZo)
        m_objLicense = Lic
    End Sub
    'Get Quickbooks Interface object
    Public Sub SetQuickBooksObject(ByRef obj As QBInterface)
        m_objQB = obj
    End Sub
    'Peachtree interface
    Public Sub SetPeachtreeObject(ByRef obj As PeachtreeInt)
        m_objPT = obj
    End Sub
    'Logondate
    Public Property LogonDate() As Date
        Get
            Return m_dtLogonDate
        End Get
        Set(ByVal value As Date)
            m_dtLogonDate = value
        End Set
    End Property
    'LogonName
    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal value As String)
            m_szLogonName = value
        End Set
    End Property

    '------------------------------------------------------------------------------------------------------------------------------
    'Form Closing.
    Private Sub frmPostMonthlyInvoices_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' This clears and releases the last invoice object built, whether or not it was saved.
            ' Errors during close are ignored so the form can always close.
            If Not m_objSAInv Is Nothing Then
                m_objSAInv.ClearInvoice()
                m_objSAInv.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Save the current form and move to the next agreement
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' If the save fails, the same agreement stays on screen, so Post can be tried again or
        ' Skip used.
        Dim sr As SalesRecord = m_objSAInv.SalesRecordObject
        'Get the next sales order number for this record
        sr.Invoice = GetNextNumber()
        'Save the current service agreement
        If Not m_objSAInv.SaveInvoice() Then
            'There was a posting error
            ShowMessageBox(m_objSAInv.ErrorMessage, MsgBoxStyle.Critical, "Error Saving")
            Exit Sub
        End If
        ' m_Invoices holds only records that saved, and Finish prints exactly this list.
        m_Invoices.Add(sr)
        'Move to the next agreement
        If Not NextServAgr() Then
            If Not String.IsNullOrEmpty(m_Error) Then
                DisplayError()
            End If
            Finish()
            Exit Sub
        End If
        FillAgreementToScreen()
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Save all the remaining agreements
    Private Sub cmdSaveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAll.Click
        ' The buttons are not re-enabled, because the run always ends in Finish, which closes the
        ' form.
        cmdSave.Enabled = False
        cmdSkip.Enabled = False
        cmdSaveAll.Enabled = False
        cmdFinish.Enabled = False
        Dim sr As SalesRecord = m_objSAInv.SalesRecordObject
        'Get the next sales order number for this record
        sr.Invoice = GetNextNumber()
        'Save the current service agreement
        If Not m_objSAInv.SaveInvoice() Then
            'There was a posting error
            ShowMessageBox(m_objSAInv.ErrorMessage, MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        m_Invoices.Add(sr)
        Dim t As New Threading.Thread(AddressOf SaveAllThread)
        t.Start()
    End Sub
    'Save all thread
    Public Sub SaveAllThread()
        'Move to the next agreement
        Do While NextServAgr()
            ' BeginInvoke does not wait. The screen is refreshed on the UI thread while this
            ' thread goes on to save the same m_objSAInv.
            Me.BeginInvoke(New FillAgreementToScreenProxy(AddressOf FillAgreementToScreen))
            ' This pauses 100 ms for each agreement before it is posted.
            Threading.Thread.Sleep(100)
            ' The invoice number is set on the sales record just before saving. A record is added
            ' to m_Invoices only after SaveInvoice succeeds.
            Dim sr As SalesRecord = m_objSAInv.SalesRecordObject
            'Get the next sales order number for this record
            sr.Invoice = GetNextNumber()
            'Save the current service agreement
            If Not m_objSAInv.SaveInvoice() Then
                'There was a posting error
                Me.BeginInvoke(New DisplayPostingErrorProxy(AddressOf DisplayPostingError))
                Me.BeginInvoke(New FinishProxy(AddressOf Finish))
                Exit Sub
            End If
            m_Invoices.Add(sr)
        Loop
        If Not String.IsNullOrEmpty(m_Error) Then
            Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError))
        End If
        Me.BeginInvoke(New FinishProxy(AddressOf Finish))
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Error saving monthly invoices
    Public Delegate Sub DisplayPostingErrorProxy()
    Private Sub DisplayPostingError()
        ShowMessageBox(m_objSAInv.ErrorMessage, MsgBoxStyle.Critical, "Error")
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Error saving monthly invoices
    Public Delegate Sub DisplayErrorProxy()
    Private Sub DisplayError()
        ShowMessageBox(m_Error, MsgBoxStyle.Critical, "Error")
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Skip the current invoice and go to the next one
    Private Sub cmdSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSkip.Click
        ' The current unsaved invoice is discarded before the next agreement builds a new
        ' ServAgrInvoice.
        m_objSAInv.ClearInvoice()
        'Move to the next agreement
        If Not NextServAgr() Then
            If Not String.IsNullOrEmpty(m_Error) Then
                DisplayError()
            End If
            Finish()
            Exit Sub
        End If
        FillAgreementToScreen()
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Form Load
    Private Sub frmPostMonthlyInvoices_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillInvoiceForms()
        SetDefaultForm()
        chkOnHold.Checked = m_objProperties.Value(ESCPropertiesBase.eProperties.propServAgrPostHoldBool)
    End Sub
    'Default form
    Private Sub SetDefaultForm()
        Try
            ' An empty list makes this assignment throw. The exception is caught so the form still
            ' loads.
            cbInvoiceForm.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    'Fill forms that are standard forms
    Private Sub FillInvoiceForms()
        ' The current choice is remembered so that refilling the list after editing forms keeps
        ' the same selection when it still exists.
        Dim szCurrentForm As String = cbInvoiceForm.Value
        Dim szSQL As String = ""
        If m_objLicense.FeatureDeluxe Then
            'Deluxe users can use any style invoice
            szSQL = "SELECT FormName as [Name], FormName as [Value], 0 as Inactive FROM Forms WHERE FormType = 0 and Inactive = 0 ORDER BY Priority"
        Else
            'Professional users can only use packing lists and deluxe style invoices
            'They cannot use summary style invoices.
            szSQL = "SELECT FormName as [Name], FormName as [Value], 0 as Inactive FROM Forms WHERE FormType = 0 and Inactive = 0 AND (InvType <> 1 And InvType <> 4) ORDER BY Priority"
        End If
        With cbInvoiceForm
            .SetConnection(m_objProperties.ConnectionObject)
            .FillNameValue(szSQL, True, False)
        End With
        ' The first entry is selected only when nothing was chosen before and the list is not
        ' empty.
        If String.IsNullOrEmpty(szCurrentForm) Then
            If cbInvoiceForm.Items.Count > 0 Then
                cbInvoiceForm.SelectedIndex = 0
            End If
        Else
            cbInvoiceForm.Value = szCurrentForm
        End If
    End Sub
    Private Sub linkInvoice_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkInvoice.LinkClicked
        'Allows the user to modify the selected invoice form.
        With New CustomForms
            .SetConnection(m_objProperties.ConnectionObject)
            .SetProperties(m_objProperties)
            .SetLicense(m_objLicense)
            .FormType = ICustomForms.CustomFormType.eInvoice
            .ShowForm()
            .Dispose()
        End With
        FillInvoiceForms()
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowHelp(Me.Text)
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Post
    Private Sub cmdPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPost.Click
        m_InvoiceFormName = cbInvoiceForm.Value
        ' Posting needs a form name, because every invoice built by NextServAgr uses
        ' m_InvoiceFormName.
        If String.IsNullOrEmpty(cbInvoiceForm.Value) Then
            ShowMessageBox("You must select a form", MsgBoxStyle.Critical, "Form Selection Error")
            cbInvoiceForm.Focus()
            Exit Sub
        End If
        ' Post and Cancel stay disabled until FinishLoading runs on the UI thread.
        cmdPost.Enabled = False
        cmdCancel.Enabled = False
        m_Progress = New ProgressDisplay
        m_Progress.SetLabel("Loading Agreements")
        m_Progress.Progress = 0
        m_Progress.ShowForm(Me)
        ' DisplayProgress is a Shared event, so this handler must be removed in FinishLoading.
        ' Otherwise the closed form keeps receiving progress from later loads.
        AddHandler LoadAgreementPostList.DisplayProgress, AddressOf DisplayProgress
        ' The type is copied to a field because the loading thread must not read the TextBox
        ' itself.
        m_Type = tbType.Text
        Dim t As New Threading.Thread(AddressOf LoadAgreementsThread)
        t.Start()
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Load agreements thread
    Public Sub LoadAgreementsThread()
        ' This runs on a worker thread. The result is handed back to the UI thread only through
        ' BeginInvoke.
        m_Agreements = LoadAgreementPostList.Load(m_objProperties, m_dtLogonDate, m_Type)
        Me.BeginInvoke(New FinishLoadingProxy(AddressOf FinishLoading))
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    Public Delegate Sub FinishLoadingProxy()
    Public Sub FinishLoading()
        RemoveHandler LoadAgreementPostList.DisplayProgress, AddressOf DisplayProgress
        m_Progress.Dispose()
        cmdPost.Enabled = True
        cmdCancel.Enabled = True
        ' When nothing matches the query, the wizard closes with OK without switching to the Post
        ' tab.
        If m_Agreements.Count = 0 Then
            ShowMessageBox("There were no agreements to post.", MsgBoxStyle.Critical, "Post Monthly Invoices")
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
            Exit Sub
        End If
        ' NextServAgr increments before reading, so starting at -1 makes index 0 the first
        ' candidate.
        m_Agreement = -1
        pb.Minimum = 0
        pb.Maximum = 100
        If Not NextServAgr() Then
            If Not String.IsNullOrEmpty(m_Error) Then
                DisplayError()
            Else
                ShowMessageBox("There were no agreements to post.", MsgBoxStyle.Critical, "Post Monthly Invoices")
            End If
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            FillAgreementToScreen()
        End If
        ' This also runs after Close has been requested on the no-agreement path.
        tcWizard.SelectedTab = tcWizard.Tabs(1)
    End Sub
    Public Delegate Sub DisplayProgressProxy()
    Public Sub DisplayProgress(ByVal percent As Integer)
        ' The value is kept in a field and read later on the UI thread. When events arrive
        ' quickly, the bar may show only the latest value.
        m_Percent = percent
        Me.BeginInvoke(New DisplayProgressProxy(AddressOf DisplayProgressInvoke))
    End Sub
    Public Sub DisplayProgressInvoke()
        m_Progress.Progress = m_Percent
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Gets the next number
    Private Function GetNextNumber() As String
        With New Counters
            .SetConnection(m_objProperties.ConnectionObject)
            ' A new Counters object is used for each number, so every invoice gets its own call.
            Return .GetNextNumber("Invoice", "Sales", "Invoice")
        End With
    End Function
    '------------------------------------------------------------------------------------------------------------------------------
    'Cancel
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Get the next service agreement that needs to be invoiced
    'Creates a sales order if found
    Dim ds As Integer
    Private Function NextServAgr() As Boolean
        m_Error = ""
        ' ds is a form field and is never reset, so every 20th call across the whole run pauses
        ' the calling thread for one second. When Post or Skip runs this on the UI thread, the
        ' form stops responding for that second.
        ds += 1
        If ds = 20 Then
            ds = 0
            System.Threading.Thread.Sleep(1000)
        End If
        'Valid flag
        Dim bValid As Boolean = False
        'Invalid
        bValid = False
        ' m_Agreement starts one before the next candidate. Skipped agreements advance it inside
        ' the loop, so on return it indexes the agreement now held in m_objSAInv.
        m_Agreement += 1
        If m_Agreement >= m_Agreements.Count Then
            Return False
        Else
            Dim objA As Agreement = m_Agreements.Item(m_Agreement)
            'Find the next record that has to be invoiced.  
            Do Until bValid
                With objA
                    Dim szLastInvoice As String
                    'Get the last date invoiced from the last invoice date. If not set, use 000000
                    If .LastInvoiced <> Nothing Then
                        szLastInvoice = Format(.LastInvoiced, "yyyyMM")
                    Else
                        ' "000000" sorts below any real yyyyMM, so an agreement never invoiced
                        ' always counts as due.
                        szLastInvoice = "000000"
                    End If
                    'Compute the last date that was to be invoiced from the logon date and the contract period.
                    Dim szLogonDate As String = Format(DateAdd(DateInterval.Year, 0 - .ContractPeriod, m_dtLogonDate), "yyyyMM")
                    'Invoices occur when a new year starts (month and year match)  but have not matched as of yet (last invoice date is != month of the logon date)
                    'If the invoice was every two years (or more) the year will not match but the last invoice occured before the invioce due date.
                    If Mid(szLastInvoice, 5) <> Mid(szLogonDate, 5) Or szLastInvoice <= szLogonDate Then
                        'The record was invoiced
                        bValid = True
                    Else
                        'Did not match, find the next record
                        m_Agreement += 1
                        If m_Agreement >= m_Agreements.Count Then
                            Return False
                        End If
                        objA = m_Agreements.Item(m_Agreement)
                    End If
                End With
            Loop
            'Create a Service Agreement invoicing object to finish all the necessar invoicing
            'tasks
            m_objSAInv = New ServAgrInvoice
            ' The lock is taken on the new instance. Every return path after this point must call
            ' Monitor.Exit on that same instance, and the BuildInvoice failure path does so before
            ' returning False.
            Monitor.Enter(m_objSAInv)
            With m_objSAInv
                .SetProperties(m_objProperties)
                .LogonName = m_szLogonName
                .LogonDate = m_dtLogonDate
                .SetQuickBooksObject(m_objQB)
                .SetPeachtreeObject(m_objPT)
                .Initialize()
                'Fill the object
                .FormName = m_InvoiceFormName
                .Invoice = ""
                .Customer = objA.Customer
                .Location = objA.Location
                .Department = objA.Department
                .Agreement = objA.AgreementNumber
                .Job = objA.Job
                .Salesman = objA.Salesman
                ' The hold checkbox is read as each invoice is built, so changing it mid-run
                ' affects only the invoices built after the change.
                .OnHold = chkOnHold.Checked
                .RenewDate = objA.Renewal
                .OriginalContractDate = objA.OriginalContract
                .ExpireDate = objA.Expiration
                'Get the detail items
                For Each item As AgreementInvoice.AgreementInvoiceItem In objA.Invoice.Items
                    'Check the month
                    If item.Month <> m_dtLogonDate.Month Then
                        Continue For
                    End If
                    .AddItem(item.Product, item.Description, item.Quantity, item.Price, item.Amount, CInt(item.PrintLine), item.JobClass)
                Next
                If Not .BuildInvoice() Then
                    m_Error = .ErrorMessage
                    Monitor.Exit(m_objSAInv)
                    Return False
                End If
                ' Equipment is attached only after BuildInvoice succeeds.
                .AttachEquip()
            End With
            'Display lock percentage
            'Compute the percentage
            m_PostPercent = CInt((CDbl(m_Agreement) / CDbl(m_Agreements.Count)) * 100.0)
            Monitor.Exit(m_objSAInv)
            Return True
        End If
    End Function
    Public Delegate Sub FillAgreementToScreenProxy()
    Private Sub FillAgreementToScreen()
        Monitor.Enter(m_objSAInv)
        objBillingAddress.Fill(m_objSAInv.Customer, True)
        objLocationAddress.Fill(m_objSAInv.Customer, m_objSAInv.Location, ctlAddressFrame.eDisplayType.Location)
        lblInvoiceDate.Text = m_objSAInv.SalesRecordObject.InvoiceDate.ToShortDateString()
        ' At least one integer digit and exactly two decimals are shown. For example, 0.5 displays
        ' as 0.50.
        lblTax.Text = Format$(m_objSAInv.SalesRecordObject.Totals.Tax, "####0.00")
        lblTotal.Text = Format$(m_objSAInv.SalesRecordObject.Totals.Total, "#####0.00")
        'Display Totals for year, month, and tax (not invoiced)
        'Compute totals from the sales order detail lines
        fg.Rows.Count = 1
        For i As Integer = 0 To m_objSAInv.ItemCount - 1
            Dim r As C1.Win.C1FlexGrid.Row = fg.Rows.Add()
            r(0) = m_objSAInv.ItemDesc(i)
            r(1) = m_objSAInv.ItemAmnt(i)
        Next
        ' The bar's range is set to 0-100 in FinishLoading.
        pb.Value = m_PostPercent
        Monitor.Exit(m_objSAInv)
        'Display progress
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------
    'Finish invoice posting
    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Finish()
    End Sub
    Public Delegate Sub FinishProxy()
    Private Sub Finish()
        ' With no posted invoices nothing is printed, and the form still closes.
        Dim bPrint As Boolean = m_Invoices.Count > 0
        If bPrint Then
            With New frmSalesPrintInvoiceProcess
                .SetPropertiesObject(m_objProperties)
                .SalesRecords = m_Invoices
                .LogonName = m_szLogonName
                .LogonDate = m_dtLogonDate
                .SetQuickBooksObject(m_objQB)
                .SetPeachtreeObject(m_objPT)
                .SetLicense(m_objLicense)
                .ShowDialog(Me)
            End With
        Else
            ShowMessageBox("No invoices were selected.", MsgBoxStyle.Information, "OK")
        End If
        Close()
    End Sub
    
End Class

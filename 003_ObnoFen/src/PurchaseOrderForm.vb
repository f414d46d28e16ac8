''' <summary>
''' Wraps the purchase order form by holding a connection, properties, user, logon date, mode,
''' read-only flag, an optional transaction object and two accounting objects, and copying them into
''' a new form each time one is opened. EditTransaction and ShowDialog open a modal
''' frmPurchaseOrder, keep its LastSavedTransaction, then dispose it. ShowForm instead creates the
''' frmPurchaseOrderInh kept in m_frmJournal. SetParentWindow, SetFocus, CheckOKToExit and
''' ToolbarCommand work on that form, so ShowForm must run first. The setters only take effect if
''' called before a form is opened, since values are copied at creation. The embedded form's Closed
''' and TransModeChanged events are raised again here.
''' </summary>
Public Class PurchaseOrderForm
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Properties As RENBEDORProperties
    Private m_szUser As String = ""
    ''' <summary>
    ''' Set by both modal paths; LastSavedTransaction returns it only while no embedded form exists.
    ''' </summary>
    Private m_szLastSavedTransaction As String = ""
    ''' <summary>
    ''' Declared WithEvents so the handlers at the end forward the embedded form's events; ShowForm
    ''' sets it and Dispose clears it.
    ''' </summary>
    Private WithEvents m_frmJournal As frmPurchaseOrderInh = Nothing
    ''' <summary>
    ''' Stored by SetParentWindow so ReSize can read the host's client area later.
    ''' </summary>
    Private m_hWnd As IntPtr
    ''' <summary>
    ''' When not empty at ShowForm, the embedded form is sent an edit message for this ID.
    ''' </summary>
    Private m_szTransID As String = ""
    Private m_objPO As IPurchaseOrder = Nothing
    ''' <summary>
    ''' Evaluated when the instance is created, so it defaults to that day unless LogonDate is set.
    ''' </summary>
    Private m_LogonDate As Date = Now.Date
    ''' <summary>
    ''' Both accounting objects are kept as Object even though their setters take specific types.
    ''' </summary>
    Private m_PTObj As Object = Nothing
    Private m_QBObj As Object = Nothing
    Private m_Mode As IPurchaseOrder.TransType = IPurchaseOrder.TransType.ePurchaseOrder
    Private m_bReadOnly As Boolean = False

    Public Event Closed As ObnoFen.PurchaseOrderFormEvents.Closed
    Public Event TransModeChanged As ObnoFen.PurchaseOrderFormEvents.TransModeChanged
    Public Property ReadOnlyPO() As Boolean
        Get
            ReadOnlyPO = m_bReadOnly
        End Get
        Set(ByVal vData As Boolean)
            m_bReadOnly = vData
        End Set
    End Property
    Public Property TransMode() As IPurchaseOrder.TransType
        Get
            TransMode = m_Mode
        End Get
        Set(ByVal vData As IPurchaseOrder.TransType)
            m_Mode = vData
        End Set
    End Property
    Public Property CurrentUser() As String
        Get
            CurrentUser = m_szUser
        End Get
        Set(ByVal vData As String)
            m_szUser = vData
        End Set
    End Property
    ''' <summary>
    ''' Unlike ShowDialog, this opens the modal form on one ID through a message holding a single
    ''' edit-transaction field. It does not pass m_objPO or m_Mode, and it does not report the
    ''' dialog result.
    ''' </summary>
    Public Sub EditTransaction(ByVal TransID As String)
        Dim frm As frmPurchaseOrder
        frm = New frmPurchaseOrder()
        With frm
            .SetConnection(m_Conn)
            .CurrentUser = m_szUser
            .LogonDate = m_LogonDate
            .SetPeachtreeObject(m_PTObj)
            .SetQuickbooksObject(m_QBObj)
            .SetProperties(m_Properties)
            Dim msg As New SolveTia.Models.ReportViewActivityModel

            Dim lvs As New SolveTia.Models.ReportViewActivityFieldsModel
            lvs.Fields.Add(New SolveTia.Models.ReportViewActivityFieldModel With
                        {
                            .Value = TransID,
                            .ParamType = SolveTia.Models.ReportViewActivityFieldModel.ParamEnum.PurchaseOrder_EditTransactionID
                        })

            msg.ActivityID = SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.PurchaseOrder_EditTransaction

            msg.LaunchValues.Add(lvs)
            ' The message is delivered before the dialog is shown, while the form is configured
            ' but not yet visible.
            .HandleMessage(msg)
            .CloseOnSave = True
            .ReadOnlyPO = m_bReadOnly
            .ShowDialog()
            ' Read before Dispose, while the form can still report it.
            m_szLastSavedTransaction = .LastSavedTransaction
            .Dispose()
        End With
        frm = Nothing
    End Sub
    Public ReadOnly Property LastSavedTransaction() As String
        Get
            ' From ShowForm until Dispose this reports the embedded form's value; otherwise it
            ' reports the last modal result, which is an empty string if no modal form has run.
            If m_frmJournal Is Nothing Then
                LastSavedTransaction = m_szLastSavedTransaction
            Else
                LastSavedTransaction = m_frmJournal.LastSavedTransaction
            End If
        End Get
    End Property
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub
    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Properties = Prop
    End Sub
    ''' <summary>
    ''' Returns True only for DialogResult.OK; Cancel or any other result gives False, so the
    ''' initial True is always overwritten.
    ''' </summary>
    Public Function ShowDialog() As Boolean
        Dim frmSel As frmPurchaseOrder
        Dim bRetVal As Boolean = True
        frmSel = New frmPurchaseOrder()
        With frmSel
            If Not m_objPO Is Nothing Then
                .SetTransObject(m_objPO)
            End If
            .SetConnection(m_Conn)
            .CurrentUser = m_szUser
            .LogonDate = m_LogonDate
            .SetPeachtreeObject(m_PTObj)
            .SetQuickbooksObject(m_QBObj)
            ' Both modal paths set CloseOnSave to True; the embedded form in ShowForm sets it to
            ' False.
            .CloseOnSave = True
            .TransMode = m_Mode
            .ReadOnlyPO = m_bReadOnly
            .SetProperties(m_Properties)
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                bRetVal = True
            Else
                bRetVal = False
            End If
        End With
        ' Captured whatever the dialog result was, so a cancelled dialog still updates it.
        m_szLastSavedTransaction = frmSel.LastSavedTransaction
        frmSel.Dispose()
        frmSel = Nothing
        ShowDialog = bRetVal
    End Function
    Public Sub ShowForm()
        m_frmJournal = New frmPurchaseOrderInh()
        If Not m_objPO Is Nothing Then
            m_frmJournal.SetTransObject(m_objPO)
        End If
        m_frmJournal.SetConnection(m_Conn)
        m_frmJournal.CurrentUser = m_szUser
        m_frmJournal.LogonDate = m_LogonDate
        m_frmJournal.SetPeachtreeObject(m_PTObj)
        m_frmJournal.SetQuickbooksObject(m_QBObj)
        ' With an empty TransID no message is sent and the embedded form opens without a chosen
        ' transaction.
        If m_szTransID.Length > 0 Then
            Dim msg As New SolveTia.Models.ReportViewActivityModel

            Dim lvs As New SolveTia.Models.ReportViewActivityFieldsModel
            lvs.Fields.Add(New SolveTia.Models.ReportViewActivityFieldModel With
                        {
                            .Value = m_szTransID,
                            .ParamType = SolveTia.Models.ReportViewActivityFieldModel.ParamEnum.PurchaseOrder_EditTransactionID
                        })

            msg.ActivityID = SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.PurchaseOrder_EditTransaction

            msg.LaunchValues.Add(lvs)
            m_frmJournal.HandleMessage(msg)
        End If
        m_frmJournal.CloseOnSave = False
        m_frmJournal.TransMode = m_Mode
        m_frmJournal.ReadOnlyPO = m_bReadOnly
        m_frmJournal.SetProperties(m_Properties)
        m_frmJournal.Show()
    End Sub
    ''' <summary>
    ''' Does nothing if ShowForm never ran. Close is skipped when the form is already closed, and
    ''' clearing the field makes LastSavedTransaction fall back to the modal value.
    ''' </summary>
    Public Sub Dispose()
        If Not m_frmJournal Is Nothing Then
            If Not m_frmJournal.IsClosed Then
                m_frmJournal.Close()
            End If
            m_frmJournal.Dispose()
            m_frmJournal = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Needs ShowForm first, because m_frmJournal is used without a check. The window is reparented
    ''' into the host and then sized to it.
    ''' </summary>
    Public Sub SetParentWindow(ByVal hWnd As IntPtr)
        m_frmJournal.HideToolbar()
        m_hWnd = hWnd
        SetParent(m_frmJournal.Handle, hWnd)
        ReSize()
    End Sub
    ''' <summary>
    ''' Any exception is swallowed, including the case where there is no embedded form.
    ''' </summary>
    Public Sub SetFocus()
        Try
            m_frmJournal.Focus()
            m_frmJournal.cbVendor.Focus()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' GetClientRect gives a rectangle with origin 0,0, so Right and Bottom are the width and
    ''' height; an 800 by 600 host area sets the form's bounds to 0,0,800,600.
    ''' </summary>
    Public Sub ReSize()
        Dim TempRect As RECT
        ' Guard for calls made before ShowForm or after Dispose.
        If m_frmJournal Is Nothing Then Exit Sub
        GetClientRect(m_hWnd, TempRect)
        m_frmJournal.SetSize(TempRect.Right, TempRect.Bottom)
    End Sub
    Public Property TransID() As String
        Get
            TransID = m_szTransID
        End Get
        Set(ByVal vData As String)
            m_szTransID = vData
        End Set
    End Property
    Private Sub m_frmJournal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_frmJournal.Closed
        RaiseEvent Closed()
    End Sub
    ''' <summary>
    ''' Delegates to the embedded form and fails if ShowForm has not run.
    ''' </summary>
    Public Function CheckOKToExit() As Boolean
        CheckOKToExit = m_frmJournal.CheckToSave()
    End Function
    Public Sub SetTransObject(ByRef Obj As IPurchaseOrder)
        m_objPO = Obj
    End Sub
    Public Property LogonDate() As Date
        Get
            LogonDate = m_LogonDate
        End Get
        Set(ByVal Value As Date)
            m_LogonDate = Value
        End Set
    End Property
    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_PTObj = PTObject
    End Sub
    Public Sub SetQuickBooksObject(ByRef QBObject As QBInterface)
        m_QBObj = QBObject
    End Sub

    Private Sub m_frmJournal_TransModeChanged(ByVal TransMode As ObnoFen.IPurchaseOrder.TransType) Handles m_frmJournal.TransModeChanged
        RaiseEvent TransModeChanged(TransMode)
    End Sub
    ''' <summary>
    ''' Forwards the toolbar key to the embedded form, which must exist.
    ''' </summary>
    Public Sub ToolbarCommand(ByVal ToolKey As String)
        m_frmJournal.ToolbarCommand(ToolKey)
    End Sub
End Class

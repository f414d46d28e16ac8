''' <summary>
''' Opens the purchase-order receiving screen in one of three ways and hands it the shared context
''' it needs: database connection, properties, user, logon date, and the Peachtree and QuickBooks
''' objects. All of these must be set before any form is opened. ShowDialog and EditTransaction each
''' create a fresh modal form and dispose it when it returns. ShowForm instead keeps a modeless form
''' in m_frmJournal, so SetParentWindow, ReSize, SetFocus and Dispose can act on it later.
''' ShowDialog and ShowForm open nothing unless the user holds the "Receive Items" privilege. Closed
''' and TransModeChanged from the kept form are raised again to this class's listeners.
''' </summary>
Public Class PurchaseOrderReceive
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Properties As ESCProperties
    Private m_szUser As String = ""
    Private WithEvents m_frmJournal As frmPurchaseOrderReceiveInh = Nothing
    Private m_hWnd As IntPtr
    Private m_szTransID As String = ""
    Private m_LogonDate As Date = Now.Date
    ''' <summary>
    ''' Held as Object and passed unchanged to each form; it stays Nothing unless SetPeachtreeObject
    ''' is called before a form is opened.
    ''' </summary>
    Private m_PTObj As Object = Nothing
    Private m_QBObj As Object = Nothing

    Private m_Mode As IPurchaseOrder.TransType = IPurchaseOrder.TransType.ePurchaseOrder
    Public Event Closed As PurchaseOrderReceiveEvents.Closed
    Public Event TransModeChanged As PurchaseOrderReceiveEvents.TransModeChanged

    Public Property TransMode() As IPurchaseOrder.TransType
        Get
            TransMode = m_Mode
        End Get
        Set(ByVal Value As IPurchaseOrder.TransType)
            m_Mode = Value
        End Set
    End Property


    Public Property CurrentUser() As String
        Get
            CurrentUser = m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    ''' <summary>
    ''' Opens the given transaction in a modal form that closes itself on save, without the "Receive
    ''' Items" privilege check that ShowDialog and ShowForm make.
    ''' </summary>
    Public Sub EditTransaction(ByVal TransID As String)
        Dim frmSheets As New frmPurchaseOrderReceive
        With frmSheets
            .SetConnection(m_Conn)
            .SetProperties(m_Properties)
            .CurrentUser = m_szUser
            .LogonDate = m_LogonDate
            .SetPeachtreeObject(m_PTObj)
            .SetQuickbooksObject(m_QBObj)
            .EditTransaction(TransID)
            .CloseOnSave = True
            .ShowDialog()
            .Dispose()
        End With
        frmSheets = Nothing

    End Sub
    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub
    Sub SetProperties(ByRef Prop As ESCProperties)
        m_Properties = Prop

    End Sub

    Public Sub ShowDialog()
        Dim frmSalesJournal As frmPurchaseOrderReceive
        Dim objSecurity As ISecurity = New Security
        Dim bOK As Boolean

        objSecurity.ConnectionObject = m_Conn
        objSecurity.LogonName = m_szUser

        bOK = objSecurity.CheckPrivilege("Receive Items", False)

        If bOK Then
            frmSalesJournal = New frmPurchaseOrderReceive
            With frmSalesJournal
                .SetConnection(m_Conn)
                .SetProperties(m_Properties)
                .CurrentUser = m_szUser
                .LogonDate = m_LogonDate
                .SetPeachtreeObject(m_PTObj)
                .SetQuickbooksObject(m_QBObj)

                .CloseOnSave = False
                ' The current mode reaches the form only through this path and ShowForm.
                .TransMode = m_Mode
                .ShowDialog()
                .Dispose()
            End With
            frmSalesJournal = Nothing
        End If

    End Sub
    Public Sub ShowForm()
        Dim objSecurity As ISecurity = New Security
        Dim bOK As Boolean

        objSecurity.ConnectionObject = m_Conn
        objSecurity.LogonName = m_szUser

        bOK = objSecurity.CheckPrivilege("Receive Items", False)

        If bOK Then
            m_frmJournal = New frmPurchaseOrderReceiveInh
            m_frmJournal.SetConnection(m_Conn)
            m_frmJournal.SetProperties(m_Properties)
            m_frmJournal.CurrentUser = m_szUser
            m_frmJournal.LogonDate = m_LogonDate
            m_frmJournal.SetPeachtreeObject(m_PTObj)
            m_frmJournal.SetQuickbooksObject(m_QBObj)
            ' With an empty TransID, which is the default, no transaction is loaded; any other
            ' value is loaded before the form is shown.
            If m_szTransID.Length > 0 Then m_frmJournal.EditTransaction(m_szTransID)
            m_frmJournal.CloseOnSave = False
            m_frmJournal.TransMode = m_Mode

            m_frmJournal.Show()
        End If
    End Sub

    Public Sub Dispose()
        ' Only the modeless form kept by ShowForm is disposed here, because the modal forms are
        ' disposed inside their own methods.
        If Not m_frmJournal Is Nothing Then
            m_frmJournal.Dispose()
            m_frmJournal = Nothing
        End If
    End Sub
    Public Sub SetParentWindow(ByVal hWnd As IntPtr)
        m_hWnd = hWnd
        ' ShowForm must have created the form first, or m_frmJournal is Nothing and this line
        ' throws; the stored handle is what ReSize measures later.
        SetParent(m_frmJournal.Handle, hWnd)
        ReSize()
    End Sub
    Public Sub SetFocus()
        ' Any exception, such as when no form has been created yet, is swallowed, so a focus
        ' request never propagates an error.
        Try
            m_frmJournal.Focus()
            m_frmJournal.cbVendor.Focus()
        Catch ex As Exception
        End Try

    End Sub
    Public Sub ReSize()
        Dim rc As RECT

        If m_frmJournal Is Nothing Then Exit Sub
        ' The client rectangle starts at 0,0, so Right and Bottom are the parent's width and
        ' height; an 800x600 parent gives SetSize(800, 600).
        GetClientRect(m_hWnd, rc)

        m_frmJournal.SetSize(rc.Right, rc.Bottom)
    End Sub

    Public Property TransID() As String
        Get
            TransID = m_szTransID
        End Get
        Set(ByVal Value As String)
            m_szTransID = Value
        End Set
    End Property
    Private Sub m_frmJournal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_frmJournal.Closed
        RaiseEvent Closed()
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


    Private Sub m_frmJournal_TransModeChanged(ByVal TransMode As IPurchaseOrder.TransType) Handles m_frmJournal.TransModeChanged
        RaiseEvent TransModeChanged(TransMode)
    End Sub
End Class

' A search dialog for payables bills. The caller sets a connection and optional default bill or
' vendor text, shows the form, and reads SelectedID and SelectedName after an OK result. On load
' the defaults fill the text boxes, Format fills the paid and received filters and runs the first
' query, and only then is m_bLoaded set so that later filter edits rerun CreateRecordSet.
' CreateRecordSet starts an asynchronous read-only query, and FetchComplete binds the rows to vdl.
' A click in vdl, or Enter while another control has focus, takes TransID and DocNum from the
' current row and closes with OK, while Escape closes with Cancel.
Imports SolveTia
Imports system.componentmodel

Friend Class frmPayablesBillSearch
    Inherits System.Windows.Forms.Form
    Private m_objConn As DatabaseConnection
    ''' <summary>
    ''' Declared WithEvents so FetchComplete can bind results. It is reopened by every
    ''' CreateRecordSet call and closed when the form closes.
    ''' </summary>
    Private WithEvents m_dsBrowse As Recordset = New Recordset
    Private m_objImages As clsImages = New clsImages
    Private m_szSelectedID As String = ""
    Private m_szSelectedName As String = ""
    Private m_szBillDefault As String = ""
    Private m_szVendorDefault As String = ""
    ''' <summary>
    ''' Change handlers query only when this is True, so assigning the default text in Load does not
    ''' start a query before Format has set up the combos.
    ''' </summary>
    Private m_bLoaded As Boolean = False
    ''' <summary>
    ''' Holds the amount seen on entering tbAmount, so Validating reruns the query only when the
    ''' amount actually changed.
    ''' </summary>
    Private m_PrevAmount As Decimal = 0

    Public WriteOnly Property DefaultBillSearch() As String
        Set(ByVal value As String)
            m_szBillDefault = value
        End Set
    End Property

    Public WriteOnly Property DefaultVendorSearch() As String
        Set(ByVal value As String)
            m_szVendorDefault = value
        End Set
    End Property

    ''' <summary>
    ''' Must be called before the form loads, because Load goes through Format to CreateRecordSet,
    ''' which opens the query on this connection.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_objConn = Conn
    End Sub

    Public ReadOnly Property SelectedID() As String
        Get
            Return m_szSelectedID
        End Get
    End Property

    Public ReadOnly Property SelectedName() As String
        Get
            Return m_szSelectedName
        End Get
    End Property

    ''' <summary>
    ''' Each combo item's value is a SQL condition that CreateRecordSet appends as it stands. The
    ''' "All" items carry an empty value, which adds no condition. The paid filter starts at Open
    ''' and the received filter at All.
    ''' </summary>
    Public Sub Format()
        With cbPaid
            .ClearNameValue()
            .AddNameValue("All", "", False)
            .AddNameValue("Open", "AccrualPaidOff = 0", False)
            .AddNameValue("Paid", "AccrualPaidOff = -1", False)
            .Text = "Open"
        End With
        With cbBillReceived
            .ClearNameValue()
            .AddNameValue("All", "", False)
            .AddNameValue("Non-Received Bills", "BillReceived = 0", False)
            .AddNameValue("Received Bills", "BillReceived = -1", False)
            .Value = ""
        End With

        vdl.ImageResourceObj = m_objImages
    
        CreateRecordSet()

    End Sub

    Public Sub CreateRecordSet()

        picWait.Visible = True


        Try
            ' A State of 0 means the recordset is closed. Any error from closing is ignored so
            ' that a new query can still start.
            If m_dsBrowse.State <> 0 Then
                m_dsBrowse.Close()
            End If
        Catch Exc As Exception

        End Try

        ' Each non-empty filter is joined with " and ", then prefixed with WHERE. For example,
        ' bill "12" with Open gives " WHERE [DocNum] LIKE '12%' and AccrualPaidOff = 0".
        Dim szFilter As String = ""

        Try
            If txtBill.TextLength > 0 Then
                If szFilter.Length > 0 Then
                    szFilter = szFilter & " and "
                End If
                ' Bill number and vendor match as prefixes, while Reference below matches anywhere
                ' in the text.
                szFilter = szFilter & "[DocNum] LIKE '" & SQLStr(txtBill.Text) & "%'"
            End If
            If txtVenName.TextLength > 0 Then
                If szFilter.Length > 0 Then
                    szFilter = szFilter & " and "
                End If
                szFilter = szFilter & "[Company] LIKE '" & SQLStr(txtVenName.Text) & "%'"
            End If
            If cbPaid.Value.Length > 0 Then
                If szFilter.Length > 0 Then
                    szFilter = szFilter & " and "
                End If
                szFilter = szFilter & cbPaid.Value
            End If
            If cbBillReceived.Value.Length > 0 Then
                If szFilter.Length > 0 Then
                    szFilter = szFilter & " and "
                End If
                szFilter = szFilter & cbBillReceived.Value
            End If
            If tbReference.TextLength > 0 Then
                If szFilter.Length > 0 Then
                    szFilter = szFilter & " and "
                End If
                szFilter = szFilter & "Reference LIKE '%" & SQLStr(tbReference.Text) & "%'"
            End If

            ' A zero amount adds no condition.
            If (tbAmount.Value <> 0) Then
                If szFilter.Length > 0 Then
                    szFilter = szFilter & " and "
                End If
                ' The entered amount is negated, so typing 50 filters on Amount = -50.
                szFilter = szFilter & "Amount = " & CStr(-CDbl(tbAmount.Value.ToString))
            End If

            If (szFilter.Length > 0) Then
                szFilter = " WHERE " & szFilter
            End If

        Catch exc As Exception
            ' On any error while building the filter, the filter is dropped and the query returns
            ' the whole view unfiltered.
            szFilter = ""
        End Try

        ' Because of the async options, Open returns at once and the rows arrive through
        ' FetchComplete. The wait picture stays visible until then.
        m_dsBrowse.Open("SELECT * FROM ViewPayablesBillSearch " & szFilter & " ORDER BY DocNum, Company", _
                        m_objConn, _
                        ADODB.CursorTypeEnum.adOpenForwardOnly, _
                        ADODB.LockTypeEnum.adLockReadOnly, _
                        ADODB.ExecuteOptionEnum.adAsyncExecute Or ADODB.ExecuteOptionEnum.adAsyncFetch)
    End Sub

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmPayablesBillSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (m_szVendorDefault.Length > 0) Then
            txtVenName.Text = m_szVendorDefault
        End If
        If (m_szBillDefault.Length > 0) Then
            txtBill.Text = m_szBillDefault
        End If
        Format()
        m_bLoaded = True
    End Sub

    Private Sub frmPayablesBillSearch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtBill.Focus()
    End Sub

    ''' <summary>
    ''' Message 256 is a key-down. Arrow up and down and page up and down (38, 40, 33, 34) are
    ''' passed to vdl, so the list can be moved through while typing in a filter box. 27 is Escape
    ''' and 13 is Enter. When vdl itself has focus, keys get normal handling.
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

        If Not Me.ActiveControl Is vdl Then
            If m.Msg = 256 And (m.WParam.ToInt32 = 40 Or m.WParam.ToInt32 = 38 Or m.WParam.ToInt32 = 34 Or m.WParam.ToInt32 = 33) Then
                vdl.HandleKeyDown(m.WParam.ToInt32, 0)
                Return True
            ElseIf m.Msg = 256 And m.WParam.ToInt32 = 27 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Return True
            ElseIf m.Msg = 256 And m.WParam.ToInt32 = 13 Then
                ' Enter selects whichever row is current in vdl.
                m_szSelectedID = vdl.Value("TransID")
                m_szSelectedName = vdl.Value("DocNum")
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
                Return True
            Else
                Return Me.ProcessKeyEventArgs(m)
            End If
        Else
            Return Me.ProcessKeyEventArgs(m)
        End If

    End Function
    ''' <summary>
    ''' Closes any open query when the dialog closes, ignoring errors.
    ''' </summary>
    Private Sub frmPayablesBillSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try
            If m_dsBrowse.State <> 0 Then
                m_dsBrowse.Close()
            End If
        Catch Exc As Exception

        End Try

    End Sub

    Private Sub txtBill_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBill.TextChanged
        If m_bLoaded Then

            CreateRecordSet()
        End If
    End Sub

    Private Sub txtVenName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVenName.TextChanged
        If m_bLoaded Then

            CreateRecordSet()
        End If
    End Sub

    Private Sub cbBillReceived_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBillReceived.SelectedIndexChanged
        If m_bLoaded Then

            CreateRecordSet()
        End If
    End Sub

    Private Sub tbReference_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbReference.TextChanged
        If m_bLoaded Then

            CreateRecordSet()
        End If
    End Sub

    Private Sub tbAmount_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAmount.Enter
        m_PrevAmount = tbAmount.Value

    End Sub


    Private Sub tbAmount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbAmount.Validating
        ' The Decimal stored on Enter is converted to Double before it is compared with the box's
        ' current value.
        If m_bLoaded And Not (Convert.ToDouble(m_PrevAmount) = tbAmount.Value) Then

            CreateRecordSet()
        End If
    End Sub

    Private Sub cbPaid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPaid.SelectedIndexChanged
        If m_bLoaded Then
            CreateRecordSet()
        End If
    End Sub

    ''' <summary>
    ''' Hides the wait picture that CreateRecordSet showed and rebinds vdl to the finished
    ''' recordset.
    ''' </summary>
    Private Sub m_dsBrowse_FetchComplete(ByVal pError As ADODB.Error, ByRef adStatus As ADODB.EventStatusEnum, ByVal pRecordset As Recordset) Handles m_dsBrowse.FetchComplete
        picWait.Visible = False
        vdl.DataSource = pRecordset
        vdl.Refresh()
    End Sub

    ''' <summary>
    ''' A single click selects the current row and closes the dialog at once.
    ''' </summary>
    Private Sub vdl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles vdl.Click
        With vdl
            m_szSelectedID = .Value("TransID")
            m_szSelectedName = .Value("DocNum")
        End With

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

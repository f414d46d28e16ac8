''' <summary>
''' Lets the user pick a completed, not-yet-invoiced, billable dispatch completed within 30 days
''' before LogonDate, narrowed by customer last name and dispatch number prefixes. When the dialog
''' closes with OK, the chosen dispatch number is available through Selected. SetProperties must be
''' called before the form loads, because Load builds the query at once on that connection. Each
''' rebuild closes the open recordset and opens a new one, and the FetchComplete event hides the
''' wait picture and binds the rows to vdl. Arrow and page keys move the list while a text box has
''' focus, and the mark button flags the highlighted dispatch as invoiced.
''' </summary>
Friend Class frmSalesDispatchList

    Private m_objProp As ESCProperties
    Private WithEvents m_dsBrowse As New SolveTia.Recordset
    Private m_szSelected As String = ""
    ''' <summary>
    ''' Stays False until Load has run the first query, so TextChanged events raised while the form
    ''' is set up do not start a query early.
    ''' </summary>
    Private m_bLoaded As Boolean = False
    ''' <summary>
    ''' Sets the 30-day completion window, so a caller setting LogonDate shifts which dispatches
    ''' appear.
    ''' </summary>
    Private m_LogonDate As Date = Now.Date  'default to logondate
    Public Property LogonName() As String 'default to blank
            Get
                Return m_LogonName
            End Get
            Set(ByVal value As String)
                m_LogonName = value
            End Set
    End Property
    Public Property LogonDate() As Date		'default to logon date
        Get
            Return m_LogonDate
        End Get
        Set
          m_LogonDate = Value
        End Set
    End Property
    Private m_LogonName As String = ""

    ''' <summary>
    ''' Must run before the form loads, since CreateRecordSet reads the connection from this object.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_objProp = Prop
    End Sub

    Public ReadOnly Property Selected() As String
        Get
            Return m_szSelected
        End Get
    End Property

    Public Sub Format()

        CreateRecordSet()
    End Sub
    Public Sub CreateRecordSet()
        Dim szSQL As String
        ' Stays visible until FetchComplete hides it once the rows arrive.
        picWait.Visible = True

        Try
            ' An open recordset must be closed before Open can reuse it, and any error while
            ' closing is ignored so the rebuild still goes ahead.
            If m_dsBrowse.State <> 0 Then
                m_dsBrowse.Close()
            End If
        Catch ex As Exception
            'do nothing
        End Try

        'Only records that have completed, and are not invoices will show
        szSQL = "SELECT LastName, FirstName, Customer.CustNo, Dispatch, Invoice FROM Dispatch INNER JOIN Customer ON Dispatch.CustNo = Customer.CustNo LEFT JOIN DispatchType ON Dispatch.Terms = DispatchType.Name WHERE Invoiced = 0 and Complete IS NOT NULL and (DispatchType.Billable IS NULL or DispatchType.Billable = -1) and Complete > '" & m_LogonDate.AddDays(-30).ToShortDateString() & "'"

        ' Both filters are prefix matches joined with AND, so typing "Sm" keeps only last names
        ' starting with Sm, and an empty box adds no condition.
        If tbSearch.TextLength > 0 Then
            szSQL = szSQL & " and LastName LIKE '" & SQLStr(tbSearch.Text) & "%'"
        End If
        If tbDispatch.TextLength > 0 Then
            szSQL = szSQL & " and Dispatch LIKE '" & SQLStr(tbDispatch.Text) & "%'"
        End If
        szSQL = szSQL & " ORDER BY LastName, Dispatch"

        'create the recordset
        m_dsBrowse.Open(szSQL, m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, 48)


    End Sub

    Private Sub frmSalesDispatchList_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        tbSearch.Focus()

    End Sub

    Private Sub frmSalesDispatchList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If m_dsBrowse.State <> 0 Then
                m_dsBrowse.Close()
            End If
        Catch ex As Exception
            'do nothing
        End Try

    End Sub

    Private Sub frmSalesDispatchList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Format()
        m_bLoaded = True
    End Sub

    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

        ' While vdl lacks focus, Up, Down, PageUp and PageDown are passed to it, so the user can
        ' keep typing a filter and still move the selection.
        If Not Me.ActiveControl Is vdl Then
            If m.Msg = modUser32.WM_KEYDOWN And (m.WParam.ToInt32 = Keys.Down Or m.WParam.ToInt32 = Keys.Up Or m.WParam.ToInt32 = Keys.PageDown Or m.WParam.ToInt32 = Keys.PageUp) Then

                vdl.HandleKeyDown(m.WParam.ToInt32, 0)

                Return True
            ElseIf m.Msg = modUser32.WM_KEYDOWN And m.WParam.ToInt32 = modUser32.VK_ESCAPE Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Return True
            Else
                ' Every other key goes through normal processing.
                Return Me.ProcessKeyEventArgs(m)
            End If
        Else
            Return Me.ProcessKeyEventArgs(m)
        End If
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The caller reads this value through Selected once the dialog returns OK.
        m_szSelected = vdl.Value("Dispatch")
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub tbSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSearch.TextChanged
        If m_bLoaded Then
            CreateRecordSet()
        End If
    End Sub


    Private Sub cbSearch_CommittedValue(ByVal e As System.EventArgs)
        tbSearch.Text = ""
    End Sub

    Private Sub m_dsBrowse_FetchComplete(ByVal pError As ADODB.Error, ByRef adStatus As ADODB.EventStatusEnum, ByVal pRecordset As SolveTia.Recordset) Handles m_dsBrowse.FetchComplete
        picWait.Visible = False
        ' The freshly fetched recordset replaces the previous data source each time the filters or
        ' the mark action trigger a rebuild.
        vdl.DataSource = pRecordset
        vdl.Refresh()
    End Sub

    Private Sub vdl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles vdl.DoubleClick
        With vdl
            m_szSelected = .Value("Dispatch")
        End With
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnMark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMark.Click
        Dim szDispatch As String = vdl.Value("Dispatch")
        ' An empty value means nothing is selected, so nothing is loaded or changed.
        If szDispatch.Length > 0 Then
            Dim objDispatch As New DispatchRecord
            With objDispatch
                .SetConnection(m_objProp.ConnectionObject)
                .SetProperties(m_objProp)
                .LogonName = m_LogonName
                .LogonDate = m_LogonDate
                If .Load(szDispatch) Then
                    ' Invoiced is changed only while the lock is held, and the lock is released
                    ' whether or not the save succeeds.
                    If .LockDispatch() Then
                        .Invoiced = True
                        If Not .SaveBatch() Then
                            ShowMessageBox("Could not save dispatch: " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
                        Else
                            ' The query keeps only rows with Invoiced = 0, so after a successful
                            ' save the marked dispatch drops out of the refreshed list.
                            CreateRecordSet()
                        End If
                        .UnlockDispatch()
                    Else
                        ShowMessageBox("Could not lock dispatch for updating: " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
                    End If
                Else
                    ShowMessageBox("Could not load dispatch: " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
                End If
            End With
            objDispatch = Nothing
        End If
    End Sub

    Private Sub tbDispatch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDispatch.TextChanged
        ' This uses the same guard as the last-name box, so each change reruns the query once the
        ' form has loaded.
        If m_bLoaded Then
            CreateRecordSet()
        End If
    End Sub
End Class

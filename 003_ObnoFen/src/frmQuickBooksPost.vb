' Gathers the filters for posting invoices to QuickBooks, either a financial period or an invoice
' range, and passes them to a progress form along with the logon details, the properties object
' and the QuickBooks interface. SetProperties must run before InitializeForm, because
' InitializeForm queries through m_Prop's connection. The logon values and SetQuickbooksObject
' should be set before OK is clicked, since they are passed on as they are. SetFilters lets a
' caller preset either the period or the range.
Imports ADODB

Public Class frmQuickBooksPost

    Private m_LogonName As String = ""
    Private m_LogonDate As DateTime
    Private m_Prop As ESCProperties
    Private m_QB As QBInterface = Nothing

    Property BackupLabelVisible() As Boolean
        Get
            Return pnlBackup.Visible

        End Get
        Set(ByVal Value As Boolean)
            pnlBackup.Visible = Value
        End Set
    End Property

    Sub SetQuickbooksObject(ByRef QBObject As QBInterface)

        m_QB = QBObject

    End Sub

    Sub SetProperties(ByRef Prop As ESCProperties)

        m_Prop = Prop

    End Sub

    Property LogonName() As String
        Get
            Return m_LogonName

        End Get
        Set(ByVal Value As String)
            m_LogonName = Value
        End Set
    End Property

    Property LogonDate() As DateTime
        Get
            Return m_LogonDate

        End Get
        Set(ByVal Value As DateTime)
            m_LogonDate = Value
        End Set
    End Property

    Sub InitializeForm()

        ' The period defaults to the logon month in MM/yyyy form, so a March logon shows "03"
        ' followed by the year.
        txtFinPeriod.Text = Format(LogonDate, "MM/yyyy")

        'Check ESC database for unposted invoices from last month
        Dim dLastMonth As DateTime = DateAdd("m", -1, LogonDate)
        ' DateAdd handles the year boundary, so a January logon checks December of the previous
        ' year. The Period column is compared as yyyyMM text.
        Dim dMonthCheck As String = Format(dLastMonth, "yyyyMM")
        Dim rsResults As New SolveTia.Recordset
        ' This only matters if a row exists, so a forward-only, read-only cursor is enough. Rows
        ' already marked 'P', rows on hold and quotes are excluded. The warning is only ever shown
        ' here, never hidden.
        rsResults.Open("SELECT Invoice FROM Sales WHERE [Post] <> 'P' and [Hold] = 0 and Sales.InvType <> 'Quote' and [Period] = '" & dMonthCheck & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
        If Not rsResults.EOF Then
            lblWarning.Visible = True
        End If

        rsResults.Close()

    End Sub

    Private Sub txtFinPeriod_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFinPeriod.Validated

        If Len(txtFinPeriod.Text) > 0 Then
            ' An empty period is left blank, so the form can filter by invoice range instead.
            txtFinPeriod.Text = StringFormatVB.FormatPeriod(txtFinPeriod.Text, m_LogonDate.ToShortDateString)
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp("Posting Invoices to QuickBooks")

    End Sub

    Private Sub txtFromInvoice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromInvoice.TextChanged

    End Sub

    Private Sub txtFromInvoice_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromInvoice.Validated

        If Len(txtFromInvoice.Text) > 0 Then
            ' Only positive, fully numeric entries are padded to ten digits, so "123" becomes
            ' "0000000123". Text like "12abc" passes the Val check but fails IsNumeric, so it
            ' stays as typed.
            If Val(txtFromInvoice.Text) > 0 Then
                If IsNumeric(txtFromInvoice.Text) Then
                    txtFromInvoice.Text = Format(Val(txtFromInvoice.Text), "0000000000")
                End If
            End If

            ' With To still empty, the range becomes that single invoice. Clearing From also
            ' clears To.
            If Len(txtToInvoice.Text) = 0 Then
                txtToInvoice.Text = txtFromInvoice.Text
            End If
        Else
            txtToInvoice.Text = ""
        End If

    End Sub

    Private Sub txtToInvoice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToInvoice.TextChanged

    End Sub

    Private Sub txtToInvoice_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToInvoice.Validated

        If Len(txtToInvoice.Text) > 0 Then
            ' Uses the same padding rule as From, but changing To never touches From.
            If Val(txtToInvoice.Text) > 0 Then
                If IsNumeric(txtToInvoice.Text) Then
                    txtToInvoice.Text = Format(Val(txtToInvoice.Text), "0000000000")
                End If
            End If
        End If

    End Sub

    Sub SetFilters(ByVal Period As String, ByVal FromInvoice As String, ByVal ToInvoice As String)

        ' A period wins over a range and clears it. If both Period and FromInvoice are empty, the
        ' fields stay unchanged.
        If Period.Length > 0 Then
            txtFinPeriod.Text = Period
            txtFromInvoice.Text = ""
            txtToInvoice.Text = ""
        ElseIf FromInvoice.Length > 0 Then
            txtFinPeriod.Text = ""
            txtFromInvoice.Text = FromInvoice
            txtToInvoice.Text = ToInvoice
        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        With New frmQuickBooksPostProgress
            .LogonName = m_LogonName
            .LogonDate = m_LogonDate
            .SetProperties(m_Prop)
            .SetQuickbooksObject(m_QB)
            .FinPeriod = txtFinPeriod.Text
            .FromInvoice = txtFromInvoice.Text
            .ToInvoice = txtToInvoice.Text
            ' The progress form runs modally, and this form closes after it returns, whatever the
            ' outcome.
            .ShowDialog()
        End With

        Me.Close()

    End Sub

End Class

' Shows a customer's total receivables balance and its over-30, over-60 and over-90 day amounts on
' labels. LogonDate, SetPeachtreeObject and SetQuickbooksObject must be called before
' SetProperties, which builds the Receivables helper from them. FillBalances either puts up a
' button for manual fetching or runs DoWork directly. DoWork passes this control to
' Receivables.DisplayCustomerBalance, which reports amounts back through the Balance and Over*
' setters. Those setters only store values and raise flags; timerDisplay copies them to the labels
' while the customer number still matches the one the fetch was started for.
Imports System.IO

Public Class ReceivablesBalanceDisplay
    Private m_objReceivables As Receivables
    Private m_szCustNo As String = ""
    Private m_szBalanceCust As String = ""
    Private m_LogonDate As Date
    Private m_Prop As RENBEDORProperties = Nothing
    Private m_PT As PeachtreeInt = Nothing
    Private m_QB As QBInterface = Nothing

    Private szBalance As String = ""
    Private szOver30 As String = ""
    Private szOver60 As String = ""
    Private szOver90 As String = ""

    Private bBalance As Boolean = False
    Private bOver30 As Boolean = False
    Private bOver60 As Boolean = False
    Private bOver90 As Boolean = False

    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_PT = PTObject
    End Sub

    Public Sub SetQuickbooksObject(ByRef QBObject As QBInterface)
        m_QB = QBObject
    End Sub

    Public WriteOnly Property LogonDate() As Date
        Set(ByVal value As Date)
            m_LogonDate = value
        End Set
    End Property

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop

        ' A new Receivables is built on every call, and m_LogonDate, m_PT and m_QB are read only
        ' here, so values set after this call never reach it.
        m_objReceivables = New Receivables
        With m_objReceivables
            .LogonDate = m_LogonDate
            .SetConnection(m_Prop.ConnectionObject)
            .SetPeachtreeObject(m_PT)
            .SetQuickBooksObject(m_QB)
            .SetProperties(m_Prop)
        End With
    End Sub

    Public Sub SetCustomer(ByVal CustNo As String)
        If CustNo Is Nothing Then
            m_szCustNo = ""
        Else
            m_szCustNo = CustNo
        End If
    End Sub

    Public Sub ClearBalances()
        btnGetBalances.Visible = False
        timerDisplay.Enabled = False

        szBalance = ""
        szOver30 = ""
        szOver60 = ""
        szOver90 = ""

        bBalance = False
        bOver30 = False
        bOver60 = False
        bOver90 = False

        lblBalance.Text = ""
        lblOver30.Text = ""
        lblOver60.Text = ""
        lblOver90.Text = ""

        lblOver30.ForeColor = System.Drawing.SystemColors.ControlText
        lblOver60.ForeColor = System.Drawing.SystemColors.ControlText
        lblOver90.ForeColor = System.Drawing.SystemColors.ControlText

        m_szBalanceCust = ""
    End Sub

    Public Sub FillBalances()
        ' Get appropriate aging balances depending on preference of how often Aging balances are updated
        If m_Prop.Value(RENBEDORPropertiesBase.eProperties.propRecBalManual) = True Then
            ' The button is sized to cover the whole control, so no balances load until it is
            ' clicked; its handler hides it and runs DoWork.
            btnGetBalances.SetBounds(0, 0, Me.Width, Me.Height)
            btnGetBalances.Visible = True
        Else
            DoWork()
        End If
    End Sub

    Private Sub DoWork()
        ' ClearBalances disables the timer, so it is re-enabled afterwards. m_szBalanceCust
        ' records which customer this fetch belongs to, so the tick can tell if SetCustomer
        ' changed the customer before all amounts arrived.
        ClearBalances()
        timerDisplay.Enabled = True
        m_szBalanceCust = m_szCustNo
        Try
            ' An empty customer number, including Nothing passed to SetCustomer, skips the fetch
            ' and leaves the labels blank.
            If Len(m_szCustNo) > 0 Then
                Me.pnlBalance.Visible = True
                m_objReceivables.DisplayCustomerBalance(m_szCustNo, Me)
            Else
                lblBalance.Text = ""
                lblOver30.Text = ""
                lblOver60.Text = ""
                lblOver90.Text = ""
            End If
        Catch ex As Exception
            ' Any failure from the fetch is reported in a message box rather than propagated, and
            ' the timer stays enabled.
            ShowMessageBox("Error filling balances: " & ex.Message, vbCritical, "Error")
        End Try
    End Sub

    Public Sub SendToLog(ByVal st As String)
        Try
            ' Opens QBINT.LOG in the application data folder in append mode. Any failure is
            ' swallowed, so logging never interrupts the caller.
            Dim sw As New StreamWriter(ApplicationDataPath() & "\QBINT.LOG", True)

            sw.WriteLine(st)
            sw.Flush()
            sw.Close()
            sw = Nothing
        Catch ex As Exception
            ' May get an exception opening QBINT.LOG, so just ignore
        End Try
    End Sub

    Public Property Balance() As String
        Get
            ' Reads the label, not the stored value, so a value just set is not returned until a
            ' timer tick has copied it.
            Return lblBalance.Text
        End Get
        Set(ByVal value As String)
            ' Stores the value and flags it as arrived; the timer tick is what puts it on screen.
            szBalance = value
            bBalance = True
        End Set
    End Property

    Public Property Over30() As String
        Get
            Return lblOver30.Text
        End Get
        Set(ByVal value As String)
            szOver30 = value
            bOver30 = True
        End Set
    End Property

    Public Property Over60() As String
        Get
            Return lblOver60.Text
        End Get
        Set(ByVal value As String)
            szOver60 = value
            bOver60 = True
        End Set
    End Property

    Public Property Over90() As String
        Get
            Return lblOver90.Text
        End Get
        Set(ByVal value As String)
            szOver90 = value
            bOver90 = True
        End Set
    End Property

    Private Sub timerDisplay_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerDisplay.Tick
        ' This routine makes sure that the balances displayed are for the customer on screen
        If m_szCustNo = m_szBalanceCust Then
            ' Once all four values have arrived the timer stops, but the labels are still filled
            ' by the checks below during this last tick.
            If bBalance And bOver30 And bOver60 And bOver90 Then
                timerDisplay.Enabled = False
            End If

            If bBalance Then
                lblBalance.Text = szBalance
            Else
                lblBalance.Text = ""
            End If

            If bOver30 Then
                lblOver30.Text = szOver30
            Else
                lblOver30.Text = ""
            End If

            If bOver60 Then
                lblOver60.Text = szOver60
                ' Val reads the leading number, so "125.50" gives 125.5 and turns the label blue,
                ' while "0.00" or text starting with a currency sign gives 0 and leaves the
                ' colour. Colours are reset only in ClearBalances.
                If Val(szOver60) > 0 Then
                    lblOver60.ForeColor = Color.Blue
                End If
            Else
                lblOver60.Text = ""
            End If

            If bOver90 Then
                lblOver90.Text = szOver90
                If Val(szOver90) > 0 Then
                    lblOver90.ForeColor = Color.Red
                End If
            Else
                lblOver90.Text = ""
            End If
        Else
            ' The customer changed since the fetch began, so the stored amounts belong to another
            ' customer; the timer stops without showing them.
            timerDisplay.Enabled = False
        End If
    End Sub

    Private Sub btnGetBalances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetBalances.Click
        btnGetBalances.Visible = False
        DoWork()
    End Sub
End Class

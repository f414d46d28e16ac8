' Load lists the years from FinFiscal in Counter order, selects the first one and shows the
' retained-earnings account stored in the properties. btnClose_Click resolves that account to its
' ID and asks for confirmation with No as the default button. It then finds the following year
' through the Ledger, or opens one starting a year after the chosen year's FiscalStart, and
' finally builds that year's opening balances.
Option Strict Off
Option Explicit On

''' <summary>
''' Closes a fiscal year: the next year is opened (its twelve periods made when it does not exist
''' yet) and its opening balances created from the closed year, with the profit in retained
''' earnings.
''' </summary>
Friend Class frmLedgerCloseFiscalYear

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As ESCProperties
    Private m_szUser As String = ""

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Sub SetUser(ByVal UserName As String)
        m_szUser = UserName
    End Sub

    Private Sub frmLedgerCloseFiscalYear_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT [FiscalID], [Name] FROM [FinFiscal] ORDER BY [Counter]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Do While Not rs.EOF
            cbFiscal.Items.Add(New clsListItem(rs.Fields("Name").Value, rs.Fields("FiscalID").Value))
            rs.MoveNext()
        Loop
        rs.Close()
        If cbFiscal.Items.Count > 0 Then cbFiscal.SelectedIndex = 0
        txtRetained.Text = m_Prop.Value(ESCPropertiesBase.eProperties.propRetainedEarnings)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If cbFiscal.SelectedItem Is Nothing Then Exit Sub
        Dim szFiscal As String = CType(cbFiscal.SelectedItem, clsListItem).Tag
        Dim objLedger As ILedger = New Ledger
        objLedger.SetConnection(m_Conn)
        objLedger.SetProperties(m_Prop)
        Dim nv As New JournalRelationalNameValue
        nv.SetConnection(m_Conn, "Close fiscal year")
        Dim szRetained As String = nv.IDFromAccount(txtRetained.Text)
        ' Account text that does not resolve gives an empty ID, and nothing is closed.
        If szRetained.Length = 0 Then
            ShowMessageBox("Please enter the retained earnings account.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If ShowMessageBox("Close fiscal year " & cbFiscal.Text & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, Me.Text) <> MsgBoxResult.Yes Then Exit Sub

        Dim szNext As String = objLedger.GetNextFiscalYear(szFiscal)
        If szNext.Length = 0 Then
            ' Example: a year whose FiscalStart falls in year Y gives a new year starting on the
            ' same day of Y + 1, with that year number as both its ID and name arguments.
            Dim dStart As Date = CDate(ScalarParams(m_Conn, Now.Date, "SELECT [FiscalStart] FROM [FinFiscal] WHERE [FiscalID] = ?", szFiscal)).AddYears(1)
            szNext = objLedger.OpenFiscalYear(CStr(dStart.Year), CStr(dStart.Year), dStart, szRetained)
        End If
        ' OrElse keeps CreateOpeningBalances from running when no next year could be found or
        ' opened; both failures show the Ledger's ErrorDescription.
        If szNext.Length = 0 OrElse Not objLedger.CreateOpeningBalances(szNext, szRetained) Then
            ShowMessageBox("The fiscal year could not be closed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        ShowMessageBox("Fiscal year " & cbFiscal.Text & " is closed.", MsgBoxStyle.Information, Me.Text)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

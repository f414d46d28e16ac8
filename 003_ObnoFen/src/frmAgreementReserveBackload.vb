' Lists every active agreement with a contract amount and no reserve, and creates a reserve for
' each checked one. SetProperties must be called before the form loads, because both the load and
' the Create button read the shared properties object. Each row's sixth column starts empty and
' later receives the result for that agreement.
Imports ADODB

''' <summary>
''' Creates reserves for the agreements entered before reserves were kept: the active agreements
''' with a contract amount and no reserve are listed, and a reserve is created for each one checked.
''' </summary>
Public Class frmAgreementReserveBackload
    Private m_Prop As RENBEDORProperties

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property LogonName As String = ""

    Public Sub SetProperties(ByVal Prop As RENBEDORProperties)
        m_Prop = Prop
    End Sub

    Private Sub frmAgreementReserveBackload_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lvAgreements.Items.Clear()
        ' Only active agreements with a positive contract amount and an empty or null MemTransID
        ' are listed, sorted by customer, location and agreement.
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly,
            "SELECT [CustNo], [LocNo], [AgrmtNo], [AgrmtType], [ContrAmt] FROM [ServAgr] WHERE [SAInactive] = 0 AND [ContrAmt] > 0 AND ([MemTransID] IS NULL OR [MemTransID] = '') ORDER BY [CustNo], [LocNo], [AgrmtNo]")
        Do While Not rs.EOF
            ' Each row starts checked; the amount is formatted with grouping and two decimals, so
            ' 1234.5 shows as "1,234.50".
            lvAgreements.Items.Add(New ListViewItem(New String() {rs.Fields("CustNo").Value & "", rs.Fields("LocNo").Value & "", rs.Fields("AgrmtNo").Value & "",
                rs.Fields("AgrmtType").Value & "", Format(ObjectToDouble(rs.Fields("ContrAmt").Value), "#,##0.00"), ""}) With {.Checked = True})
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Sub btnCreate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreate.Click
        ' Both accounts must be set in the system properties, or nothing is created.
        If m_Prop.Value(ESCPropertiesBase.eProperties.propAgreementReserveAcct) & "" = "" OrElse m_Prop.Value(ESCPropertiesBase.eProperties.propAgreementReserveIncome) & "" = "" Then
            ShowMessageBox("Set the agreement reserve and reserve income accounts in the system setup first.", MsgBoxStyle.Critical, "Agreement Reserves")
            Return
        End If
        For Each item As ListViewItem In lvAgreements.CheckedItems
            Dim objReserve As New AgreementReserve
            objReserve.SetProperties(m_Prop)
            objReserve.CurrentUser = LogonName
            objReserve.OpenDocumentByAgreement(item.SubItems(0).Text, item.SubItems(1).Text, item.SubItems(2).Text)
            ' AndAlso means Create runs only when the lookup reports that no reserve record
            ' exists; a non-empty return from Create counts as success, and any other outcome
            ' shows the error description.
            If objReserve.ErrorCode = IAgreementReserve.EnumReserveErrors.eNoReserveRecord AndAlso objReserve.Create(item.SubItems(2).Text).Length > 0 Then
                item.SubItems(5).Text = "Reserve created"
                ' Created rows are unchecked so a second click skips them, while failed rows stay
                ' checked for another try.
                item.Checked = False
            Else
                item.SubItems(5).Text = objReserve.ErrorDescription
            End If
            objReserve.Dispose()
            ' Lets the list repaint after each agreement during a long run.
            Application.DoEvents()
        Next
    End Sub
End Class

''' <summary>
''' The service history of a customer or one of its locations (HistLed lines, newest first), as the
''' customer and caller screens show it; with AllowAddNew a note can be added, which is saved as
''' a history record of its own and raises AddedNewRecord.
''' </summary>
Public Class ctlHistory

    Public Event AddedNewRecord()

    Private Const HISTORY_LINES As Integer = 500

    Private m_objProperties As ESCProperties
    Private m_szLogonName As String = ""
    Private m_szCustNo As String = ""
    Private m_szLocNo As String = ""
    Private m_bAllowAddNew As Boolean = True

    Public Sub New()
        InitializeComponent()
        With fgHistory
            .Cols.Count = 6
            .Rows.Count = 1
            .Cols(0).Width = 8
            .Item(0, 1) = "Date"
            .Item(0, 2) = "Invoice"
            .Item(0, 3) = "Code"
            .Item(0, 4) = "Description"
            .Item(0, 5) = "Tech"
        End With
    End Sub

    Public Property AllowAddNew() As Boolean
        Get
            Return m_bAllowAddNew
        End Get
        Set(ByVal value As Boolean)
            m_bAllowAddNew = value
            tsbAdd.Enabled = value
        End Set
    End Property

    Public Property EnableToolbar() As Boolean
        Get
            Return tsHistory.Visible
        End Get
        Set(ByVal value As Boolean)
            tsHistory.Visible = value
        End Set
    End Property

    Public Sub Initialize(ByVal objProperties As ESCProperties, ByVal szLogonName As String)
        m_objProperties = objProperties
        m_szLogonName = szLogonName
    End Sub

    Public Sub Clear()
        m_szCustNo = ""
        m_szLocNo = ""
        fgHistory.Rows.Count = 1
    End Sub

    ''' <summary>Shows the history of the customer, or of one location when LocNo is given.</summary>
    Public Sub Fill(ByVal CustNo As String, ByVal LocNo As String)
        m_szCustNo = CustNo
        m_szLocNo = LocNo
        fgHistory.Rows.Count = 1
        If m_objProperties Is Nothing OrElse CustNo.Length = 0 Then Return
        Dim objHistory As New HistoryRecords
        objHistory.SetProperties(m_objProperties)
        If Not objHistory.Load(CustNo, LocNo, HISTORY_LINES) Then Return
        For Each h As HistoryRecordsBase.HistoryRecord In objHistory
            Dim r As Integer = fgHistory.Rows.Count
            fgHistory.Rows.Count = r + 1
            fgHistory.Item(r, 1) = h.InvDate.ToShortDateString
            fgHistory.Item(r, 2) = h.Invoice
            fgHistory.Item(r, 3) = h.Code
            fgHistory.Item(r, 4) = h.Description
            fgHistory.Item(r, 5) = h.EmpName
        Next
    End Sub

    ''' <summary>Asks for the text of a note and saves it as a history record dated today.</summary>
    Private Sub tsbAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAdd.Click
        If m_szCustNo.Length = 0 OrElse m_szLocNo.Length = 0 Then
            ShowMessageBox("Select a location first.", MsgBoxStyle.Information, "History")
            Return
        End If
        Dim objInput As IInputForm = New InputForm
        objInput.Setup("Note", "")
        If Not objInput.Show() OrElse objInput.Text.Trim.Length = 0 Then Return
        Dim objRecord As CustomerHistoryRecord = CustomerHistoryRecord.Create(m_objProperties, m_szCustNo, m_szLocNo, "NOTE" & Now.ToString("yyMMddHHmmss"))
        objRecord.Items.Add(New CustomerHistoryRecord.CustomerHistoryRecordItem With {.Code = "NOTE", .Description = objInput.Text.Trim})
        If Not objRecord.Save() Then
            ShowMessageBox(objRecord.ErrorMessage, MsgBoxStyle.Critical, "History")
            Return
        End If
        Fill(m_szCustNo, m_szLocNo)
        RaiseEvent AddedNewRecord()
    End Sub

    Private Sub fgHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgHistory.Click
        OnClick(e)
    End Sub

End Class

' Lists a customer's service agreements, one row each, with the earliest AgrRecur NextDate of the
' agreement's recurring schedule as the next visit. Call SetProperties and set CustNo before
' LoadControl, plus LocNo to narrow the list to one location. LoadControl always clears the list
' first, and leaves it empty when there are no properties or no customer number.
Imports ADODB

''' <summary>
''' The service agreements of a customer's location at a glance: number, type, contract amount,
''' renewal and expiry, last service, the next scheduled visit and whether it is active or expired.
''' </summary>
Public Class ctlDisplayAgreements
    Private m_Prop As ESCProperties

    Public Property CustNo As String = ""
    Public Property LocNo As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Sub Clear()
        lvAgreements.Items.Clear()
    End Sub

    Public Sub LoadControl()
        Clear()
        If m_Prop Is Nothing OrElse String.IsNullOrEmpty(CustNo) Then Return
        ' With an empty LocNo the ? = '' test is true, so every location matches; & "" turns a
        ' Nothing LocNo into an empty string.
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly,
            "SELECT A.[AgrmtNo], A.[AgrmtType], A.[ContrAmt], A.[RenewDate], A.[ExpireDate], A.[LastSrvc], A.[SAInactive], (SELECT MIN(R.[NextDate]) FROM [AgrRecur] R WHERE R.[TransID] = A.[RecurSchedID]) AS [NextVisit] " &
            "FROM [ServAgr] A WHERE A.[CustNo] = ? AND (? = '' OR A.[LocNo] = ?) ORDER BY A.[AgrmtNo]", CustNo, LocNo & "", LocNo & "")
        Do While Not rs.EOF
            Dim dtExpire As Date = rs.GetDateField(rs.Fields("ExpireDate"))
            ' Inactive outranks Expired; an expiry of Date.MinValue counts as none, so such a row
            ' shows Active.
            Dim szStatus As String = IIf(ObjectToBoolean(rs.Fields("SAInactive").Value), "Inactive", IIf(dtExpire <> Date.MinValue AndAlso dtExpire < Now.Date, "Expired", "Active"))
            lvAgreements.Items.Add(New ListViewItem(New String() {rs.Fields("AgrmtNo").Value & "", rs.Fields("AgrmtType").Value & "", Format(ObjectToDouble(rs.Fields("ContrAmt").Value), "#,##0.00"),
                DateText(rs.GetDateField(rs.Fields("RenewDate"))), DateText(dtExpire), DateText(rs.GetDateField(rs.Fields("LastSrvc"))), DateText(rs.GetDateField(rs.Fields("NextVisit"))), szStatus}))
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Shared Function DateText(ByVal d As Date) As String
        Return IIf(d = Date.MinValue, "", d.ToShortDateString)
    End Function
End Class

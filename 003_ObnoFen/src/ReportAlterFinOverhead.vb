' Spreads overhead account amounts in a report's data view across departments, then returns a
' fresh view over the same table with the caller's sort and filter. Alter first totals sales rows
' (category '11') overall and per department. It then walks the COA accounts whose OverheadMethod
' is non-zero: percent-method accounts are split by their FinOverhead percentages, and all others
' in proportion to each department's share of sales. Each split copies an unassigned source row
' once per department, puts the rounding remainder on the last copy and zeroes the source.
' SetConnection must be called before Alter.
Imports ADODB
Imports SolveTia
Imports System.Collections.Specialized

Public Class ReportAlterFinOverhead
    Implements IReportAlter
    Dim m_Conn As DatabaseConnection
    ''' <summary>
    ''' Holds the incoming view during Alter and is replaced by a new view over the same table
    ''' before Alter returns.
    ''' </summary>
    Dim m_dv As DataView = Nothing
    ''' <summary>
    ''' Sort and filter applied only to the view Alter returns; an empty sort leaves the default
    ''' order.
    ''' </summary>
    Dim m_Sort As String = ""
    Dim m_Filter As String = ""

    Public Sub SetConnection(ByRef ConnObj As DatabaseConnection) Implements IReportAlter.SetConnection
        m_Conn = ConnObj
    End Sub

    Public Function Alter(ByRef dvData As Object) As DataView Implements IReportAlter.Alter
        m_dv = dvData
        m_dv.Table.TableName = "Table"
        Dim Cols As Integer = m_dv.Table.Columns.Count
        Dim rs As New SolveTia.Recordset
        Dim rsOverheadAlloc As New SolveTia.Recordset
        Dim rsOverheadDept As New SolveTia.Recordset
        Dim strFilter As String = ""
        Dim h As New NameValueCollection
        Dim SalesTotal As Double = 0
        Dim Dept As String

        rs.Open("SELECT Account, AccountID, OverheadMethod FROM COA WHERE OverheadMethod <> " & 0.ToString() & " ORDER BY Account", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        ' Keyset cursors allow the Filter changes and MoveFirst calls made for every account and
        ' every source row.
        rsOverheadAlloc.Open("SELECT AccountID, FinOverhead.DeptID, [Percent], SlDept.Dept, SlDept.[Desc], SlDept.Division FROM FinOverhead INNER JOIN SlDept ON FinOverhead.DeptID = SlDept.DeptID ORDER BY AccountID", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
        rsOverheadDept.Open("SELECT DeptID, Dept, [Desc], Division FROM SlDept ORDER BY Dept", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)

        ' Sales amounts are negated, so for example rows of -600 for department A and -400 for
        ' department B give SalesTotal 1000, h(A)=600 and h(B)=400.
        m_dv.RowFilter = "AcctCatID = '11'"
        For I As Integer = 0 To m_dv.Count - 1
            Dim drv As DataRowView = m_dv(I)
            SalesTotal = SalesTotal - drv("Amount")          ' Not understanding need for negative but keep base functionality
            ' Rows without a department add to SalesTotal but get no share, so the department
            ' shares can total less than 100%.
            If drv("Dept") IsNot DBNull.Value Then
                Dept = drv("Dept")
                If h(Dept) Is Nothing Then
                    ' A NameValueCollection stores strings, so each total is written as text and
                    ' converted back when read.
                    h.Add(Dept, (-CDbl(CDbl(drv("Amount")).ToString)))
                Else
                    Dim DeptTotal As Double = h(Dept)
                    DeptTotal = DeptTotal - drv("Amount")
                    h(Dept) = DeptTotal.ToString
                End If
            End If
        Next

        Dim Method As ILedger.OverheadMethodEnum
        Dim drView As DataRowView
        Dim dr As DataRow
        Dim Sum As Double
        Dim Amount As Double

        While Not rs.EOF
            Method = rs.Fields("OverheadMethod").Value
            If Method = ILedger.OverheadMethodEnum.eOverheadMethodPercent Then
                ' If no allocation rows exist for the account, its rows are left as they are.
                rsOverheadAlloc.Filter = "AccountID = '" & rs.Fields("AccountID").Value & "'"
                If Not rsOverheadAlloc.EOF Then
                    ' Only rows with an empty DeptID are split.
                    m_dv.RowFilter = "AccountID = '" & rs.Fields("AccountID").Value & "' and DeptID = ''"
                    If m_dv.Count > 0 Then
                        For J As Integer = 0 To m_dv.Count - 1
                            drView = m_dv(J)
                            dr = Nothing
                            Sum = 0
                            rsOverheadAlloc.MoveFirst()
                            While Not rsOverheadAlloc.EOF
                                dr = m_dv.Table.NewRow
                                For k As Integer = 0 To Cols - 1
                                    dr(k) = drView(k)
                                Next

                                ' For example, 100.00 split 33.33/33.33/33.33 gives 33.33 three
                                ' times and a Sum of 99.99.
                                Amount = Math.Round(drView("Amount") * (rsOverheadAlloc.Fields("Percent").Value / 100), 2)
                                Sum = Sum + Amount
                                dr("DeptID") = rsOverheadAlloc.Fields("DeptID").Value
                                dr("Dept") = rsOverheadAlloc.Fields("Dept").Value
                                dr("DeptDesc") = rsOverheadAlloc.Fields("Desc").Value
                                dr("Amount") = Amount
                                dr("Division") = rsOverheadAlloc.Fields("Division").Value
                                m_dv.Table.Rows.Add(dr)
                                rsOverheadAlloc.MoveNext()
                            End While

                            If Not dr Is Nothing Then
                                ' The remainder goes to the last copy, so the 99.99 example
                                ' becomes 33.34 on the last row and the copies total the source
                                ' amount.
                                dr("Amount") += drView("Amount") - Sum
                            End If
                            ' The source row is zeroed, not deleted, so that the cleanup pass
                            ' below removes it.
                            drView("Amount") = 0
                        Next
                    End If
                End If
            Else
                m_dv.RowFilter = "AccountID = '" & rs.Fields("AccountID").Value & "' and DeptID = ''"
                If m_dv.Count > 0 Then
                    For J As Integer = 0 To m_dv.Count - 1
                        drView = m_dv(J)
                        dr = Nothing
                        Sum = 0
                        For Each Dept In h
                            Amount = h(Dept)
                            ' Departments with zero sales get no copy.
                            If Amount <> 0 Then
                                ' With h(A)=600 and SalesTotal 1000, Percent is 60, so a source
                                ' amount of 250 gives 150.
                                Dim Percent As Double = Amount / SalesTotal * 100
                                dr = m_dv.Table.NewRow
                                For k As Integer = 0 To Cols - 1
                                    dr(k) = drView(k)
                                Next
                                Dim NewAmount As Double = Math.Round(drView("Amount") * (Percent / 100), 2)
                                Sum = Sum + NewAmount
                                rsOverheadDept.Filter = "Dept = '" & Dept & "'"
                                If Not rsOverheadDept.EOF Then
                                    dr("DeptID") = rsOverheadDept.Fields("DeptID").Value
                                    dr("DeptDesc") = rsOverheadDept.Fields("Desc").Value
                                    dr("Division") = rsOverheadDept.Fields("Division").Value
                                Else
                                    ' The copy is still added, keeping the DeptID, DeptDesc and
                                    ' Division copied from the source row.
                                    ShowMessageBox("Could not locate department " & Dept, MsgBoxStyle.Critical, "Error")
                                End If

                                dr("Dept") = Dept
                                dr("Amount") = NewAmount
                                m_dv.Table.Rows.Add(dr)
                            End If
                        Next

                        If Not dr Is Nothing Then
                            dr("Amount") += drView("Amount") - Sum
                        End If
                        drView("Amount") = 0
                    Next
                End If
            End If

            rs.MoveNext()
        End While

        rsOverheadDept.Close()
        rsOverheadAlloc.Close()
        rs.Close()

        m_dv.RowFilter = ""
        ' The loop runs backwards because each Delete removes the row from the view and shifts the
        ' later indices.
        For J As Integer = m_dv.Count - 1 To 0 Step -1
            Dim drv As DataRowView = m_dv(J)
            ' Amounts that round to zero cents, including the zeroed source rows, are removed.
            If CLng(drv("Amount") * 100) = 0 Then
                drv.Delete()
            End If
        Next

        Dim tb As DataTable = m_dv.Table
        m_dv.Dispose()
        ' The new view replaces the filtered view used above, so only the caller's Sort and Filter
        ' apply to the result.
        m_dv = New DataView(tb)
        If m_Sort.Length > 0 Then
            m_dv.ApplyDefaultSort = False
            m_dv.Sort = m_Sort
        End If
        m_dv.RowFilter = m_Filter
        ' Each call writes the altered table to the user's Personal folder.
        tb.WriteXml(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\AlterAfter.xml")
        Return m_dv
    End Function

    Public Property Sort() As String Implements IReportAlter.Sort
        Get
            Return m_Sort
        End Get
        Set(ByVal value As String)
            m_Sort = value
        End Set
    End Property

    Public Property Filter() As String Implements IReportAlter.Filter
        Get
            Return m_Filter
        End Get
        Set(ByVal value As String)
            m_Filter = value
        End Set
    End Property
End Class

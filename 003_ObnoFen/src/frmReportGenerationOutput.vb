''' <summary>
''' The records a lead-generation run (ReportGeneration.SortData) put in SortLead, in the order
''' asked (OrderBy; the run's sort key when empty): each customer once with its billing address, or
''' with SeparateLocations each location with its own. Print prints the list.
''' </summary>
Public Class frmReportGenerationOutput
    Private m_objProperties As ESCProperties
    Private m_objQB As QBInterface
    Private m_objPT As PeachtreeInt
    Public Property LogonName As String = ""
    Public Property LogonDate As Date
    Public Property OrderBy As String = ""
    Public Property SeparateLocations As Boolean
    Public Property SelectedRecordCount As Integer

    Public Sub SetProperties(ByVal PropObj As ESCProperties)
        m_objProperties = PropObj
    End Sub

    Public Sub SetQuickBooksObject(ByVal QB As QBInterface)
        m_objQB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByVal PT As PeachtreeInt)
        m_objPT = PT
    End Sub

    Private Sub frmReportGenerationOutput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OrderBy is placed after ORDER BY as given, so it must be an expression valid for this
        ' join; when it is empty, SortLead's key column orders the rows. The location join matches
        ' on customer and location number, and the location fields are Null when nothing matches.
        Dim szSQL As String = "SELECT SortLead.CustNo, SortLead.LocNo, Customer.FirstName, Customer.LastName, Customer.Add1, Customer.City, Customer.State, Customer.Zip, " &
            "Location.LocName, Location.Add1 AS LocAdd1, Location.City AS LocCity, Location.State AS LocState, Location.Zip AS LocZip " &
            "FROM (SortLead LEFT JOIN Customer ON SortLead.CustNo = Customer.CustNo) LEFT JOIN Location ON SortLead.CustNo = Location.CustNo AND SortLead.LocNo = Location.LocNo " &
            "ORDER BY " & If(OrderBy.Length = 0, "SortLead.[key]", OrderBy)
        ' Keys are "CustNo|LocNo", or "CustNo|" without SeparateLocations; HashSet.Add returns
        ' False for a repeat, which skips the row. SortLead rows (100,1) and (100,2) give one grid
        ' row, or two with SeparateLocations.
        Dim Listed As New HashSet(Of String)
        Dim rs As New SolveTia.Recordset
        rs.Open(szSQL, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' Keeps only the fixed header row before the records are added.
        fg.Rows.Count = 1
        Do While Not rs.EOF
            ' & "" turns a Null field into an empty string.
            Dim szLoc As String = If(SeparateLocations, rs.Fields("LocNo").Value & "", "")
            If Listed.Add(rs.Fields("CustNo").Value & "|" & szLoc) Then
                Dim row As C1.Win.C1FlexGrid.Row = fg.Rows.Add
                row.Item(0) = rs.Fields("CustNo").Value & ""
                row.Item(1) = szLoc
                If SeparateLocations Then
                    row.Item(2) = rs.Fields("LocName").Value & ""
                    row.Item(3) = rs.Fields("LocAdd1").Value & ""
                    row.Item(4) = rs.Fields("LocCity").Value & ", " & rs.Fields("LocState").Value & " " & rs.Fields("LocZip").Value
                Else
                    ' Trim removes the space left when the first or last name is empty.
                    row.Item(2) = Trim(rs.Fields("FirstName").Value & " " & rs.Fields("LastName").Value)
                    row.Item(3) = rs.Fields("Add1").Value & ""
                    row.Item(4) = rs.Fields("City").Value & ", " & rs.Fields("State").Value & " " & rs.Fields("Zip").Value
                End If
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        ' Rows less the header is the number of distinct records listed. Because repeats collapse,
        ' it can differ from SelectedRecordCount, which the caller sets.
        lblCount.Text = (fg.Rows.Count - 1) & " of " & SelectedRecordCount & " records selected"
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        fg.PrintGrid("Selected Records", C1.Win.C1FlexGrid.PrintGridFlags.ShowPageSetupDialog)
    End Sub
End Class

Imports ADODB

''' <summary>
''' The technicians credited on one invoice (SalesEmp rows): each with the share of the invoice
''' credited to them, regular and overtime hours, and what their labour cost. The default member
''' gives the employee number of an entry, so the last one is m_SalesEmp(m_SalesEmp.RecCount - 1).
''' </summary>
Public Class SalesEmp
    Public Class SalesEmpItem
        Public Property Emp As String = ""
        Public Property EmployeeName As String = ""
        Public Property Credit As Double
        Public Property RegularHours As Double
        Public Property OvertimeHours As Double
        Public Property LaborAmount As Double
        Public Property Overhead As Double
    End Class

    Private m_objProperties As ESCProperties
    Private m_Err As String = ""

    Public Property Items As New List(Of SalesEmpItem)

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    Public ReadOnly Property ErrDescription() As String
        Get
            Return m_Err
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As String
        Get
            Return Items(Index).Emp
        End Get
    End Property

    Friend Function EmployeeName(ByVal EmpNo As String) As String
        Dim rs As SolveTia.Recordset = ParamOpen(m_objProperties.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [EmpName] FROM [Employee] WHERE [EmpNo] = ?", EmpNo)
        EmployeeName = If(rs.EOF, "", rs.Fields("EmpName").Value & "")
        rs.Close()
    End Function

    Public Function RecCount() As Integer
        Return Items.Count
    End Function

    ''' <summary>
    ''' The labour cost of every technician, overhead included.
    ''' </summary>
    Public Function TotalCost() As Double
        Dim dblTotal As Double = 0
        For Each emp As SalesEmpItem In Items
            dblTotal += emp.LaborAmount + emp.Overhead
        Next
        Return Math.Round(dblTotal, 2)
    End Function

    Public Sub Load(ByVal Invoice As String)
        Items.Clear()
        Dim rs As SolveTia.Recordset = ParamOpen(m_objProperties.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT * FROM [SalesEmp] WHERE [Invoice] = ? ORDER BY [Count]", Invoice)
        Do While Not rs.EOF
            Items.Add(New SalesEmpItem With {.Emp = rs.Fields("Emp").Value & "", .EmployeeName = rs.Fields("EmployeeName").Value & "",
                .Credit = ObjectToDouble(rs.Fields("Credit").Value), .RegularHours = ObjectToDouble(rs.Fields("RegHr").Value),
                .OvertimeHours = ObjectToDouble(rs.Fields("OTHr").Value), .LaborAmount = ObjectToDouble(rs.Fields("LabAmt").Value),
                .Overhead = ObjectToDouble(rs.Fields("Overhead").Value)})
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>
    ''' Replaces the invoice's technician rows with the entries held here.
    ''' </summary>
    Public Sub Save(ByVal Invoice As String, ByVal Dispatch As String)
        Dim conn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        ParamExecute(conn, "DELETE FROM [SalesEmp] WHERE [Invoice] = ?", Invoice)
        Dim rs As SolveTia.Recordset = ParamOpen(conn, LockTypeEnum.adLockOptimistic, "SELECT * FROM [SalesEmp] WHERE [Invoice] = ?", Invoice)
        For i As Integer = 0 To Items.Count - 1
            With Items(i)
                rs.AddNew()
                rs.Fields("Invoice").Value = Invoice
                rs.Fields("Count").Value = Format(i + 1, "000")
                rs.Fields("Emp").Value = .Emp
                rs.Fields("EmployeeName").Value = .EmployeeName
                rs.Fields("Credit").Value = .Credit
                rs.Fields("RegHr").Value = .RegularHours
                rs.Fields("OTHr").Value = .OvertimeHours
                rs.Fields("LabAmt").Value = .LaborAmount
                rs.Fields("Overhead").Value = .Overhead
                rs.Fields("Dispatch").Value = Dispatch
                rs.Update()
            End With
        Next
        rs.Close()
    End Sub

    ''' <summary>
    ''' Adds the technicians who worked the dispatch, with the hours between going on and off the
    ''' job (or the hours paid when they are recorded) at their employee rate, the invoice credit
    ''' shared equally between them. A technician already listed is not added again.
    ''' </summary>
    Public Function ImportDispatchHours(ByVal Dispatch As String, ByVal AsOf As Date) As Boolean
        m_Err = ""
        If String.IsNullOrEmpty(Dispatch) Then Return True
        Try
            Dim rs As SolveTia.Recordset = ParamOpen(m_objProperties.ConnectionObject, LockTypeEnum.adLockReadOnly,
                "SELECT T.[ServiceMan], T.[DispDate], T.[DateOff], T.[HoursPayed], E.[EmpName], E.[Rate], E.[Overhead] FROM [DispTech] T LEFT JOIN [Employee] E ON T.[ServiceMan] = E.[EmpNo] WHERE T.[Dispatch] = ?", Dispatch)
            Do While Not rs.EOF
                Dim szEmp As String = rs.Fields("ServiceMan").Value & ""
                If szEmp.Length > 0 AndAlso Not Items.Exists(Function(x) String.Compare(x.Emp, szEmp, True) = 0) Then
                    Dim dblHours As Double = ObjectToDouble(rs.Fields("HoursPayed").Value)
                    If dblHours = 0 AndAlso Not IsDBNull(rs.Fields("DispDate").Value) AndAlso Not IsDBNull(rs.Fields("DateOff").Value) Then
                        dblHours = Math.Max(0, Math.Round(DateDiff(DateInterval.Minute, CDate(rs.Fields("DispDate").Value), CDate(rs.Fields("DateOff").Value)) / 60.0, 2))
                    End If
                    Dim dblRate As Double = ObjectToDouble(rs.Fields("Rate").Value)
                    Items.Add(New SalesEmpItem With {.Emp = szEmp, .EmployeeName = rs.Fields("EmpName").Value & "", .RegularHours = dblHours,
                        .LaborAmount = Math.Round(dblHours * dblRate, 2), .Overhead = Math.Round(dblHours * ObjectToDouble(rs.Fields("Overhead").Value), 2)})
                End If
                rs.MoveNext()
            Loop
            rs.Close()
            For Each emp As SalesEmpItem In Items
                emp.Credit = Math.Round(100.0 / Items.Count, 2)
            Next
            Return True
        Catch ex As Exception
            m_Err = "Importing the dispatch hours: " & ex.Message
            Return False
        End Try
    End Function
End Class

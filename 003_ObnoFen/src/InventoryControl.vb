Option Strict Off
Option Explicit On

''' <summary>
''' Moves stock in and out of the warehouses: every movement is a row of InvenAct, quantity in
''' (Quan) or out (QuanOut), keyed by the source document (S sales, P purchase, A adjustment, T
''' transfer) and its number, so a document's movements can be reversed. Stock on hand of a part in
''' a warehouse is the sum of Quan less QuanOut.
''' </summary>
Public Class InventoryControl

    Private m_Properties As ESCProperties
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Err As String = ""
    Private m_Date As Date = Now.Date
    Private m_Time As String = Format(Now, "HH:mm:ss")
    Private m_Period As String = ""

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Properties = Prop
        m_Conn = Prop.ConnectionObject
    End Sub

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
    End Property

    Public Property TransactionDate() As Date
        Get
            Return m_Date
        End Get
        Set(ByVal Value As Date)
            m_Date = Value
        End Set
    End Property

    Public Property TransactionTime() As String
        Get
            Return m_Time
        End Get
        Set(ByVal Value As String)
            m_Time = Value
        End Set
    End Property

    ''' <summary>The inventory period of the movements; the year and month of the date when not set.</summary>
    Public Property TransactionPeriod() As String
        Get
            If m_Period.Length = 0 Then Return Format(m_Date, "yyyyMM")
            Return m_Period
        End Get
        Set(ByVal Value As String)
            m_Period = Value
        End Set
    End Property

    ''' <summary>Quantity on hand of the part in the warehouse (of one serial number when given).</summary>
    Public Function PartQuantity(ByVal Part As String, ByVal Warehouse As String, ByVal Serial As String) As Double
        Dim sql As String = "SELECT SUM([Quan] - [QuanOut]) FROM [InvenAct] WHERE [Part] = ? AND [WH] = ?"
        If Len(Serial) > 0 Then
            Return CDbl(ScalarParams(m_Conn, 0, sql & " AND [Serial] = ?", Part, Warehouse, Serial))
        End If
        Return CDbl(ScalarParams(m_Conn, 0, sql, Part, Warehouse))
    End Function

    ''' <summary>
    ''' Stock received (a purchase, or goods coming back on a credit memo). Returns 0, -300 for a
    ''' serialized part without a serial number, -400 for a stock part with one, -1 on an error.
    ''' </summary>
    Public Function Purchase(ByVal Part As Object, ByVal PartDesc As Object, ByVal Warehouse As Object, ByVal Quantity As Object, ByVal Cost As Object, ByVal Serial As Object, _
                             ByVal Lot As String, ByVal Source As String, ByVal Key As Object, ByVal Vendor As String, ByVal PONum As String, ByVal FinPeriod As Object, _
                             ByVal Debit As Object, ByVal Credit As Object, ByVal Job As Object, ByVal RecBy As String, ByVal Desc As String, ByVal Terms As String) As Integer
        Try
            Dim ePartType As InventoryPartEnum.PartTypeEnum = PartTypeOf(Part)
            If ePartType = InventoryPartEnum.PartTypeEnum.Serial And Len(Serial) = 0 Then Return -300
            If ePartType = InventoryPartEnum.PartTypeEnum.Stock And Len(Serial) > 0 Then Return -400

            ' The average cost takes in what arrives: 10 on hand at 4 and 10 more at 6 make 5.
            Dim dOnHand As Double = CDbl(ScalarParams(m_Conn, 0, "SELECT SUM([Quan] - [QuanOut]) FROM [InvenAct] WHERE [Part] = ?", Part))
            Dim dAverage As Double = CDbl(ScalarParams(m_Conn, 0, "SELECT [AverageC] FROM [Inven] WHERE [Part] = ?", Part))
            If Quantity > 0 Then
                If dOnHand + Quantity > 0 And dOnHand > 0 Then
                    dAverage = (dOnHand * dAverage + Quantity * Cost) / (dOnHand + Quantity)
                Else
                    dAverage = Cost
                End If
                ExecuteParams(m_Conn, "UPDATE [Inven] SET [AverageC] = ?, [LastPrice] = ? WHERE [Part] = ?", Math.Round(dAverage, 5), Cost, Part)
            End If

            AddMovement(Part, PartDesc, Warehouse, Serial, Lot, Quantity, 0, Cost, Source, Key, Vendor, PONum, FinPeriod, Debit, Credit, Job, RecBy, Desc, Terms, "")
            Return 0
        Catch ex As Exception
            m_Err = ex.Message
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Stock taken out for a document. Cost comes back as the part's average cost. Returns 0,
    ''' -300 for a serialized part without a serial number, -400 for a serial number not in the
    ''' warehouse, -500 for more than one of a serialized part, -1 on an error.
    ''' </summary>
    Public Function Sell(ByVal Part As Object, ByVal Warehouse As Object, ByVal Quantity As Object, ByVal Serial As Object, ByVal Source As String, ByVal Key As Object, _
                         ByRef Cost As Double, ByVal Job As Object, ByVal Lot As String, ByVal NoCostUpdate As Boolean, ByVal Desc As String, ByVal Debit As Object, _
                         ByVal Reserved1 As Boolean, ByVal Credit As String, ByVal Reserved2 As Integer, ByVal RecBy As String, ByVal Terms As String, _
                         ByVal MaxCost As Double, ByVal FinPeriod As String, ByVal Reason As String) As Integer
        Try
            If PartTypeOf(Part) = InventoryPartEnum.PartTypeEnum.Serial Then
                If Len(Serial) = 0 Then Return -300
                If Quantity > 1 Then Return -500
                If PartQuantity(Part, Warehouse, Serial) < Quantity Then Return -400
            End If
            Dim dAverage As Double = CDbl(ScalarParams(m_Conn, 0, "SELECT [AverageC] FROM [Inven] WHERE [Part] = ?", Part))
            If dAverage > 0 And dAverage < MaxCost Then Cost = dAverage
            AddMovement(Part, "", Warehouse, Serial, Lot, 0, Quantity, Cost, Source, Key, "", "", FinPeriod, Debit, Credit, Job, RecBy, Desc, Terms, Reason)
            Return 0
        Catch ex As Exception
            m_Err = ex.Message
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Counts a part up (positive Quantity) or down (negative) in a warehouse; Total comes back as
    ''' the cost of the change at the part's average cost. Returns True when the adjustment failed
    ''' (the reason is in ErrorDescription).
    ''' </summary>
    Public Function Adjust(ByVal Part As String, ByVal Warehouse As String, ByVal Quantity As Double, ByVal Serial As String, ByVal Account As String, ByVal Reason As String, ByRef Total As Double) As Boolean
        Try
            m_Err = ""
            Select Case PartTypeOf(Part)
                Case InventoryPartEnum.PartTypeEnum.Serial
                    If Len(Serial) = 0 Then m_Err = "A serialized part needs a serial number."
                    If Quantity < 0 And PartQuantity(Part, Warehouse, Serial) + Quantity < 0 Then m_Err = "Serial number " & Serial & " is not in the warehouse."
                Case InventoryPartEnum.PartTypeEnum.Stock
                    If Len(Serial) > 0 Then m_Err = "A stock part has no serial number."
            End Select
            If CInt(ScalarParams(m_Conn, 0, "SELECT COUNT(*) FROM [Warehous] WHERE [WH] = ?", Warehouse)) = 0 Then m_Err = "Warehouse " & Warehouse & " does not exist."
            If m_Err.Length > 0 Then Return True

            Dim dAverage As Double = CDbl(ScalarParams(m_Conn, 0, "SELECT [AverageC] FROM [Inven] WHERE [Part] = ?", Part))
            Total = Math.Round(Quantity * dAverage, 2, MidpointRounding.AwayFromZero)
            If Quantity >= 0 Then
                AddMovement(Part, "", Warehouse, Serial, "", Quantity, 0, dAverage, "A", "", "", "", "", Account, "", "", "", Reason, "", Reason)
            Else
                AddMovement(Part, "", Warehouse, Serial, "", 0, -Quantity, dAverage, "A", "", "", "", "", "", Account, "", "", Reason, "", Reason)
            End If
            Return False
        Catch ex As Exception
            m_Err = ex.Message
            Return True
        End Try
    End Function

    ''' <summary>Removes every movement of a document (e.g. "S" and an invoice number). Returns 0, or -1 on an error.</summary>
    Public Function Reverse(ByVal Source As String, ByVal Key As Object) As Integer
        Try
            ExecuteParams(m_Conn, "DELETE FROM [InvenAct] WHERE [Source] = ? AND [Key] = ?", Source, CStr(Key))
            Return 0
        Catch ex As Exception
            m_Err = ex.Message
            Return -1
        End Try
    End Function

    Private Function PartTypeOf(ByVal Part As String) As InventoryPartEnum.PartTypeEnum
        Select Case CStr(ScalarParams(m_Conn, "", "SELECT [PartType] FROM [Inven] WHERE [Part] = ?", Part))
            Case "Stock"
                Return InventoryPartEnum.PartTypeEnum.Stock
            Case "Serial"
                Return InventoryPartEnum.PartTypeEnum.Serial
            Case "Assembly"
                Return InventoryPartEnum.PartTypeEnum.Assembly
        End Select
        Return InventoryPartEnum.PartTypeEnum.None
    End Function

    ''' <summary>One row of InvenAct; Count numbers the movements of a part and warehouse at the same date and time.</summary>
    Private Sub AddMovement(ByVal Part As String, ByVal PartDesc As String, ByVal Warehouse As String, ByVal Serial As String, ByVal Lot As String, _
                            ByVal Quan As Double, ByVal QuanOut As Double, ByVal Cost As Double, ByVal Source As String, ByVal Key As String, _
                            ByVal Vendor As String, ByVal PONum As String, ByVal FinPeriod As String, ByVal Debit As String, ByVal Credit As String, _
                            ByVal Job As String, ByVal RecBy As String, ByVal Desc As String, ByVal Terms As String, ByVal Reason As String)
        If Len(PartDesc) = 0 Then PartDesc = CStr(ScalarParams(m_Conn, "", "SELECT [Desc] FROM [Inven] WHERE [Part] = ?", Part))
        Dim iCount As Integer = CInt(ScalarParams(m_Conn, 0, "SELECT COUNT(*) FROM [InvenAct] WHERE [Part] = ? AND [WH] = ? AND [Date] = ? AND [Time] = ?", Part, Warehouse, m_Date, m_Time))
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT * FROM [InvenAct] WHERE 1 = 0", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
        rs.AddNew()
        rs.Fields("Part").Value = Part
        rs.Fields("WH").Value = Warehouse
        rs.Fields("Serial").Value = CStr(Serial)
        rs.Fields("Date").Value = m_Date
        rs.Fields("Time").Value = m_Time
        rs.Fields("Count").Value = Format(iCount + 1, "0000")
        rs.Fields("Type").Value = IIf(Quan > 0, "I", "O")
        rs.Fields("Period").Value = TransactionPeriod
        rs.Fields("PartDesc").Value = Left(PartDesc, 100)
        rs.Fields("Desc").Value = CStr(Desc)
        rs.Fields("Quan").Value = Quan
        rs.Fields("QuanOut").Value = QuanOut
        rs.Fields("Cost").Value = Cost
        rs.Fields("Lot").Value = CStr(Lot)
        rs.Fields("Vendor").Value = CStr(Vendor)
        rs.Fields("Key").Value = CStr(Key)
        rs.Fields("PONum").Value = CStr(PONum)
        rs.Fields("Debit").Value = CStr(Debit)
        rs.Fields("Credit").Value = CStr(Credit)
        rs.Fields("FinPeriod").Value = CStr(FinPeriod)
        rs.Fields("Source").Value = CStr(Source)
        rs.Fields("RecBy").Value = CStr(RecBy)
        rs.Fields("Job").Value = CStr(Job)
        rs.Fields("Terms").Value = CStr(Terms)
        rs.Fields("Reason").Value = CStr(Reason)
        rs.Update()
        rs.Close()
    End Sub

End Class

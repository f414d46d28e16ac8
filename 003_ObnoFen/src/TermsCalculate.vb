' Works out the due date, discount date and discount amount for a transaction under one stored
' term. An instance comes from Create (by name) or CreateByID, which attach the connection and
' load the term's row, returning Nothing when no row matches. The caller then sets TransactionDate
' and TransactionAmount, calls Calculate, and reads DueDate, DiscountDate and DiscountAmount,
' which hold the results of the last Calculate.
Option Strict On
Option Explicit On

Imports SolveTia
Public Class TermsCalculate

    Private m_Conn As DatabaseConnection = Nothing

    Private m_Terms As String = ""
    Private m_TermsID As String = ""
    ''' <summary>
    ''' Nothing for a Date is its minimum value, and these dates keep it until Calculate assigns
    ''' them.
    ''' </summary>
    Private m_TransDate As Date = Nothing
    Private m_TransAmount As Double = 0
    Private m_DueDate As Date = Nothing
    Private m_DiscDate As Date = Nothing
    Private m_DiscAmount As Double = 0

    ''' <summary>
    ''' Raw copies of the Terms row. Calculate clamps iNetDueDay and iDiscDay in place, so the
    ''' clamped values carry into later calls on the same instance.
    ''' </summary>
    Private iType As Integer
    Private iNetDue As Integer
    Private iPaidWithin As Integer
    Private iNetDueDay As Integer
    Private iNxtMoDay As Integer
    Private iDiscDay As Integer
    Private dDiscount As Double
    ''' <summary>
    ''' Day count of the transaction month, set by Calculate only for date-driven terms.
    ''' </summary>
    Private iLastDay As Integer

    ''' <summary>
    ''' Returns the loaded calculator typed as Object, so a caller must cast it back, or Nothing if
    ''' no row has this name.
    ''' </summary>
    Public Shared Function Create(ByVal m_Conn As DatabaseConnection, ByVal Terms As String) As Object
        Dim myTermsCalculate As New TermsCalculate

        myTermsCalculate.SetConnection(m_Conn)
        If myTermsCalculate.Load(Terms) = False Then
            Create = Nothing
        Else
            Create = CType(myTermsCalculate, TermsCalculate)
        End If

    End Function

    Public Shared Function CreateByID(ByVal m_Conn As DatabaseConnection, ByVal TermsID As String) As Object
        Dim myTermsCalculate As New TermsCalculate

        myTermsCalculate.SetConnection(m_Conn)
        If myTermsCalculate.LoadByID(TermsID) = False Then
            CreateByID = Nothing
        Else
            CreateByID = CType(myTermsCalculate, TermsCalculate)
        End If

    End Function


    ''' <summary>
    ''' Reads the first row with this name into the fields and returns False when none matches.
    ''' Unlike Terms.Fill, Type is converted directly to Integer, and a database error is not caught
    ''' here.
    ''' </summary>
    Private Function Load(ByVal Terms As String) As Boolean
        Dim rs As New Recordset
        Dim bReturn As Boolean = True

        rs = New Recordset
        rs.Open("SELECT * FROM Terms WHERE Term = '" & SQLStr(Terms) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If rs.EOF = False Then
            With rs
                m_Terms = CType(rs.Fields("Term").Value, String)
                m_TermsID = CType(rs.Fields("TermID").Value, String)
                iType = CType(.Fields("Type").Value, Integer)
                iNetDue = CType(.Fields("NetDue").Value, Integer)
                iPaidWithin = CType(.Fields("PaidWithin").Value, Integer)
                iNetDueDay = CType(.Fields("NetDueDay").Value, Integer)
                iNxtMoDay = CType(.Fields("NxtMoDay").Value, Integer)
                iDiscDay = CType(.Fields("DiscDay").Value, Integer)
                dDiscount = CType(.Fields("Discount").Value, Double)
            End With
        Else
            bReturn = False
        End If
        rs.Close()

        Return bReturn
    End Function

    Private Function LoadByID(ByVal TermsID As String) As Boolean
        Dim rs As New Recordset
        Dim bReturn As Boolean = True

        rs = New Recordset
        rs.Open("SELECT * FROM Terms WHERE TermID = '" & SQLStr(TermsID) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If rs.EOF = False Then
            With rs
                m_Terms = CType(rs.Fields("Term").Value, String)
                m_TermsID = CType(rs.Fields("TermID").Value, String)
                iType = CType(.Fields("Type").Value, Integer)
                iNetDue = CType(.Fields("NetDue").Value, Integer)
                iPaidWithin = CType(.Fields("PaidWithin").Value, Integer)
                iNetDueDay = CType(.Fields("NetDueDay").Value, Integer)
                iNxtMoDay = CType(.Fields("NxtMoDay").Value, Integer)
                iDiscDay = CType(.Fields("DiscDay").Value, Integer)
                dDiscount = CType(.Fields("Discount").Value, Double)
            End With
        Else
            bReturn = False
        End If
        rs.Close()

        Return bReturn

    End Function


    ''' <summary>
    ''' Always returns True, and the results are placed in the three read-only properties.
    ''' </summary>
    Public Function Calculate() As Boolean

        Dim bReturn As Boolean

        bReturn = True
        m_DiscAmount = 0

        ' With no term name loaded, both dates equal the transaction date and the discount amount
        ' stays 0.
        If Len(m_Terms) = 0 Then
            m_DueDate = m_TransDate
            m_DiscDate = m_TransDate
            Return True
        End If

        ' Any Type other than 0 or 1 leaves both dates as they were before this call.
        Select Case iType
            Case 0 'Standard
                ' Standard terms count days from the transaction: PaidWithin 10 and NetDue 30 give
                ' a discount date 10 days, and a due date 30 days, after it.
                m_DiscDate = m_TransDate.AddDays(iPaidWithin)
                m_DueDate = m_TransDate.AddDays(iNetDue)

            Case 1 'Date Driven
                ' The configured day is clamped to the length of the transaction month, so day 31
                ' in a 30-day month becomes the 30th.
                iLastDay = GetLastDayOfMonth(m_TransDate)
                'first calculate the due date
                If iNetDueDay > iLastDay Then
                    iNetDueDay = iLastDay
                End If
                If iNetDueDay > 0 Then
                    m_DueDate = New Date(m_TransDate.Year, m_TransDate.Month, iNetDueDay)
                Else
                    m_DueDate = m_TransDate
                End If
                ' A day already past in the transaction month rolls to the next month, and
                ' AddMonths clamps to that month's last day when needed.
                If m_DueDate < m_TransDate Then
                    m_DueDate = m_DueDate.AddMonths(1)
                End If
                ' NxtMoDay is the minimum gap in days. With NetDueDay 10 and NxtMoDay 15, a
                ' transaction on the 20th of a 31-day month gives the 10th of the next month, 21
                ' days later, which is kept. A transaction on the 5th gives the 10th, only 5 days
                ' later, so it is pushed to the 10th of the following month.
                If DateDiff("d", m_TransDate, m_DueDate) < iNxtMoDay Then
                    m_DueDate = m_DueDate.AddMonths(1)
                End If

                'now calculate the discount date
                If iDiscDay = 0 Then
                    ' A discount day of 0 sets the discount date to the transaction date.
                    m_DiscDate = m_TransDate
                Else
                    ' A nonzero discount day follows the same clamp, roll-forward and NxtMoDay
                    ' rules as the due date.
                    If iDiscDay > iLastDay Then
                        iDiscDay = iLastDay
                    End If
                    If iDiscDay > 0 Then
                        m_DiscDate = New Date(m_TransDate.Year, m_TransDate.Month, iDiscDay)
                    Else
                        m_DiscDate = m_TransDate
                    End If
                    If m_DiscDate < m_TransDate Then
                        m_DiscDate = m_DiscDate.AddMonths(1)
                    End If
                    If DateDiff(DateInterval.Day, m_TransDate, m_DiscDate) < iNxtMoDay Then
                        m_DiscDate = m_DiscDate.AddMonths(1)
                    End If
                End If

                'lastly make sure the discount date is not after due date
                If m_DiscDate > m_DueDate Then
                    ' A discount date that landed after the due date is stepped back one month.
                    m_DiscDate = m_DiscDate.AddMonths(-1)
                End If

        End Select

        ' Discount is a percentage, so an amount of 250 with Discount 2 gives 5.00. Math.Round to
        ' 2 places uses banker's rounding by default, so an exact half cent goes to the even cent.
        If dDiscount > 0 Then
            m_DiscAmount = Math.Round((m_TransAmount * (dDiscount / 100)), 2)
        End If

        Return (bReturn)

    End Function

    ''' <summary>
    ''' Formats the date one month ahead as the first of that month, parses it back, and steps back
    ''' one day. Any date in a 30-day month returns 30, and February in a leap year returns 29.
    ''' </summary>
    Private Function GetLastDayOfMonth(ByVal DateIn As Date) As Integer
        Dim dDate As Date

        dDate = CDate(Format(DateIn.AddMonths(1), "yyyy-MM-01"))
        dDate = dDate.AddDays(-1)
        Return dDate.Day
    End Function


    ReadOnly Property DiscountAmount() As Double
        Get
            DiscountAmount = m_DiscAmount
        End Get
    End Property

    ReadOnly Property DiscountDate() As Date
        Get
            DiscountDate = m_DiscDate
        End Get
    End Property

    ReadOnly Property DueDate() As Date
        Get
            DueDate = m_DueDate
        End Get
    End Property

    ''' <summary>
    ''' Must run before Load or LoadByID, which query through m_Conn.
    ''' </summary>
    Private Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_Conn = Conn
    End Sub

    Property TransactionAmount() As Double
        Get
            TransactionAmount = m_TransAmount
        End Get
        Set(ByVal Value As Double)
            m_TransAmount = Value
        End Set
    End Property

    Property TransactionDate() As Date
        Get
            TransactionDate = m_TransDate
        End Get
        Set(ByVal Value As Date)
            m_TransDate = Value
        End Set
    End Property

End Class

' Holds one settings record from the PeachtreeTime table: a next ticket number plus twenty hourly
' and twenty salary item names. SetConnection must be called before Load or Save, since both open
' the table through that connection. Load always leaves exactly twenty entries in each list, and
' Save reads entries 0 to 19, so Save depends on Load having run first. The list properties hand
' out the live lists, so callers edit the items in place before saving.
Option Explicit On

Imports SolveTia
Imports ADODB

Public Class PeachtreeTimeProps

#Region "Properties"

    Public ReadOnly Property HourlyItems() As List(Of String)
        Get
            Return m_Hourly
        End Get
    End Property

    Public ReadOnly Property SalaryItems As List(Of String)
        Get
            Return m_Salary
        End Get
    End Property

    Public Property NextTicket As Integer
        Get
            Return m_NextTicket
        End Get
        Set(value As Integer)
            m_NextTicket = value
        End Set
    End Property
#End Region

#Region "Member Variables"
    Private m_Hourly As New List(Of String)
    Private m_Salary As New List(Of String)
    Private m_NextTicket As Integer = 0
    Private m_Conn As DatabaseConnection
#End Region

    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub Load()
        Dim Rs As New SolveTia.Recordset

        m_Hourly.Clear()
        m_Salary.Clear()

        With Rs
            .Open("SELECT * FROM PeachtreeTime", m_Conn)

            ' An empty table yields defaults: ticket 500000 and a first item in each list followed
            ' by 19 blanks, so each list still holds twenty entries.
            If .EOF Then
                m_NextTicket = 500000
                m_Hourly.Add("Hourly pay")
                For X As Integer = 1 To 19
                    m_Hourly.Add("")
                Next
                m_Salary.Add("Salary pay")
                For X As Integer = 1 To 19
                    m_Salary.Add("")
                Next
            Else
                m_NextTicket = .Fields("NextTicketID").Value
                ' Column numbers start at 1 while list indexes start at 0, so Hourly1 becomes
                ' m_Hourly(0).
                For X As Integer = 1 To 20
                    m_Hourly.Add(.Fields("Hourly" & X.ToString()).Value)
                    m_Salary.Add(.Fields("Salary" & X.ToString()).Value)
                Next
            End If

            .Close()
        End With
    End Sub

    Public Sub Save()
        Dim Rs As New SolveTia.Recordset

        With Rs
            .Open("SELECT * FROM PeachtreeTime", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' The table is treated as holding a single row: it is added when none exists,
            ' otherwise the first row is edited.
            If .EOF = True Then
                .AddNew()
            Else
                .Edit()
            End If

            .Fields("Key").Value = "0"
            .Fields("NextTicketID").Value = m_NextTicket
            For X As Integer = 1 To 20

                ' Text is cut to the column's defined size, e.g. 30 characters into a 25-wide
                ' column keeps the first 25.
                .Fields("Hourly" & X.ToString()).Value = Mid(m_Hourly(X - 1), 1, .Fields("Hourly" & X.ToString()).DefinedSize)
                .Fields("Salary" & X.ToString()).Value = Mid(m_Salary(X - 1), 1, .Fields("Hourly" & X.ToString()).DefinedSize)
            Next

            .Update()
            .Close()
        End With

    End Sub

    ''' <summary>
    ''' Only empties the lists; the connection is left as it is.
    ''' </summary>
    Public Sub Dispose()
        m_Hourly.Clear()
        m_Salary.Clear()
    End Sub


End Class

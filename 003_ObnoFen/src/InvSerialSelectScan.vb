' Wraps a dialog form in a COM-visible class so callers can drive it without touching the form
' directly. Every property and method forwards to one form instance, which the constructor creates
' and which holds all the state. A caller sets values such as customer, part, warehouse and date,
' calls ShowForm to run the dialog modally, then reads values back from the same instance. Dispose
' releases the form when the caller is done.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports SolveTia
''' <summary>
''' AutoDual builds a COM dual interface from the public members, so changing their order or
''' signatures affects early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class InvSerialSelectScan
    'local vb form
    Private m_frmInvSerialSelectScan As frmInvSerialSelectScan
    '********************************************************************************
    'Properties
    '*********************************************************************************
    Public Property TransactionDate() As Date
        Get
            TransactionDate = m_frmInvSerialSelectScan.TransactionDate
        End Get
        Set(Value As Date)
            m_frmInvSerialSelectScan.TransactionDate = Value
        End Set
    End Property
    ''' <summary>
    ''' Cost has no setter here, so callers can only read the value the form holds.
    ''' </summary>
    Public ReadOnly Property Cost() As Integer
        Get
            Return m_frmInvSerialSelectScan.Cost
        End Get
    End Property
    '*********************************************************************************
    'Properties
    '*********************************************************************************
    Public Property CustNo() As String
        Get
            CustNo = m_frmInvSerialSelectScan.CustNo
        End Get
        Set(Value As String)
            m_frmInvSerialSelectScan.CustNo = Value
        End Set
    End Property
    '*********************************************************************************
    'Disposes local objects
    '*********************************************************************************
    Public Sub Dispose()
        ' The reference is kept after disposal, so any member called afterwards still reaches the
        ' disposed form.
        m_frmInvSerialSelectScan.Dispose()
    End Sub
    '*********************************************************************************
    'Properties
    '*********************************************************************************
    Public Property InvoiceType() As String
        Get
            InvoiceType = m_frmInvSerialSelectScan.InvoiceType
        End Get
        Set(Value As String)
            m_frmInvSerialSelectScan.InvoiceType = Value
        End Set
    End Property
    '*********************************************************************************
    'Properties
    '*********************************************************************************
    Public Property Part() As String
        Get
            Part = m_frmInvSerialSelectScan.Part
        End Get
        Set(Value As String)
            m_frmInvSerialSelectScan.Part = Value
        End Set
    End Property
    Public Sub PrepareList()
        m_frmInvSerialSelectScan.PrepareList()
    End Sub
    '*********************************************************************************
    'Properties
    '*********************************************************************************
    Public Property Serial() As String
        Get
            Serial = m_frmInvSerialSelectScan.Serial
        End Get
        Set(Value As String)
            m_frmInvSerialSelectScan.Serial = Value
        End Set
    End Property
    '*********************************************************************************
    'Properties
    '*********************************************************************************
    Public Sub SetProperties(ByRef objProp As ESCProperties)
        ' ByRef lets the form reassign the caller's variable, not just change the object it points
        ' to.
        m_frmInvSerialSelectScan.SetProperties(objProp)
    End Sub
    '*********************************************************************************
    'Properties
    '*********************************************************************************
    Public Sub SetSerial(SerialNum As String)
        m_frmInvSerialSelectScan.SetSerial(SerialNum)
    End Sub
    Public Sub ShowForm()
        ' ShowDialog blocks until the form closes, and a modal form is not disposed on close, so
        ' values read after this return come from the closed form.
        m_frmInvSerialSelectScan.ShowDialog()
    End Sub
    '*********************************************************************************
    'Properties
    '*********************************************************************************
    Public Property Warehouse() As String
        Get
            Warehouse = m_frmInvSerialSelectScan.Warehouse
        End Get
        Set(Value As String)
            m_frmInvSerialSelectScan.Warehouse = Value
        End Set
    End Property
    Public Sub New()
        ' The form is created here rather than in ShowForm so properties can be set on it before
        ' it is shown.
        m_frmInvSerialSelectScan = New frmInvSerialSelectScan()
    End Sub

End Class

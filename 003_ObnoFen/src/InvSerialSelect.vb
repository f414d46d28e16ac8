' Wraps a serial-selection dialog form for COM clients: the constructor creates one form instance,
' and every property, setter and method forwards to it. The wrapper stores nothing itself, so each
' value read reflects the form's current state.
Option Strict Off
Option Explicit On

''' <summary>
''' AutoDual generates a dual class interface, so COM clients can call these public members either
''' early-bound or late-bound.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class InvSerialSelect

    ''' <summary>
    ''' The single form that every member delegates to; all calls on one wrapper share its state.
    ''' </summary>
    Private m_frmInvSerialSelect As frmInvSerialSelect

    Public Sub New()
        m_frmInvSerialSelect = New frmInvSerialSelect
    End Sub

    Public Property TransactionDate() As Date
        Get
            Return m_frmInvSerialSelect.TransactionDate
        End Get
        Set(ByVal Value As Date)
            m_frmInvSerialSelect.TransactionDate = Value
        End Set
    End Property

	Public ReadOnly Property Cost() As Decimal
		Get
			Return m_frmInvSerialSelect.Cost
		End Get
	End Property

	Public Property CustNo() As String
		Get
			Return m_frmInvSerialSelect.CustNo
		End Get
		Set(ByVal Value As String)
			m_frmInvSerialSelect.CustNo = Value
		End Set
	End Property

	''' <summary>
	''' The class does not implement IDisposable, so callers must call this explicitly to release
	''' the form.
	''' </summary>
	Public Sub Dispose()
		m_frmInvSerialSelect.Dispose()
	End Sub

	Public Property InvoiceType() As String
		Get
			Return m_frmInvSerialSelect.InvoiceType
		End Get
		Set(ByVal Value As String)
			m_frmInvSerialSelect.InvoiceType = Value
		End Set
	End Property

	Public Property Part() As String
		Get
			Return m_frmInvSerialSelect.Part
		End Get
		Set(ByVal Value As String)
			m_frmInvSerialSelect.Part = Value
		End Set
	End Property

	Public Sub PrepareList()
		m_frmInvSerialSelect.PrepareList()
	End Sub

	Public Property Serial() As String
		Get
			Return m_frmInvSerialSelect.Serial
		End Get
		Set(ByVal Value As String)
			m_frmInvSerialSelect.Serial = Value
		End Set
	End Property

	Public Sub SetProperties(ByRef objProp As RENBEDORProperties)
		m_frmInvSerialSelect.SetProperties(objProp)
	End Sub

	Public Sub SetSerial(ByVal SerialNum As String)
		m_frmInvSerialSelect.SetSerial(SerialNum)
	End Sub

	Public Sub ShowForm()
        ' ShowDialog blocks until the form closes, so properties read afterwards return what the
        ' form held at close.
        m_frmInvSerialSelect.ShowDialog()
	End Sub

	Public Property Warehouse() As String
		Get
			Return m_frmInvSerialSelect.Warehouse
		End Get
		Set(ByVal Value As String)
			m_frmInvSerialSelect.Warehouse = Value
		End Set
	End Property

End Class

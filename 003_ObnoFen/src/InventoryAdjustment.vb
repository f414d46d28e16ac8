' Wraps a single frmInventoryAdjustment behind the IInventoryAdjustment interface, forwarding
' every property and setup call directly to that form. Values set here before ShowForm are already
' on the form when it opens modally; Dispose then releases the form.
Option Strict Off
Option Explicit On

Imports ADODB

Public Class InventoryAdjustment
    Implements ObnoFen.IInventoryAdjustment

    ''' <summary>
    ''' Created with the wrapper, so properties can be set before the form is shown; every member
    ''' below reads or writes this one instance.
    ''' </summary>
    Private m_frmInventoryAdjustment As frmInventoryAdjustment = New frmInventoryAdjustment

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Account() As String Implements IInventoryAdjustment.Account
        Get
            Account = m_frmInventoryAdjustment.Account
        End Get
        Set(ByVal value As String)
            m_frmInventoryAdjustment.Account = value
        End Set
    End Property

    Public Property SelectedDate() As Date Implements IInventoryAdjustment.SelectedDate
        Get
            SelectedDate = m_frmInventoryAdjustment.SelectedDate
            'get the property value
        End Get
        Set(ByVal valueReceived As Date)
            'set the property value
            m_frmInventoryAdjustment.SelectedDate = valueReceived
        End Set
    End Property

    Public Sub SetPeachtreeObject(ByRef PTObj As PeachtreeInt) Implements IInventoryAdjustment.SetPeachtreeObject
        m_frmInventoryAdjustment.SetPeachtreeObject(PTObj)
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IInventoryAdjustment.SetProperties
        m_frmInventoryAdjustment.SetProperties(Prop)
    End Sub

    Public Sub SetQuickBooksObject(ByRef QBObj As QBInterface) Implements IInventoryAdjustment.SetQuickBooksObject
        m_frmInventoryAdjustment.SetQuickBooksObject(QBObj)
    End Sub

    Public Sub Dispose() Implements IInventoryAdjustment.Dispose
        m_frmInventoryAdjustment.Dispose()
        ' After this, any member called on the wrapper throws NullReferenceException instead of
        ' reaching a disposed form.
        m_frmInventoryAdjustment = Nothing
    End Sub

    Public Sub ShowForm() Implements ObnoFen.IInventoryAdjustment.ShowForm
        ' Blocks until the form closes, and ShowDialog leaves the form undisposed, so its
        ' properties stay readable until Dispose.
        m_frmInventoryAdjustment.ShowDialog()
    End Sub

    Public Property LogonName() As String Implements ObnoFen.IInventoryAdjustment.LogonName
        Get
            LogonName = m_frmInventoryAdjustment.LogonName
        End Get
        Set(ByVal Value As String)
            m_frmInventoryAdjustment.LogonName = Value
        End Set
    End Property
End Class

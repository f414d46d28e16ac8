' Exposes one warehouse-transfer form through IInventoryWarehouseTransfer; the constructor creates
' the form and Dispose releases it.
#Region "Imported Namespaces"

#End Region

Public Class InventoryWarehouseTransfer
    Implements IInventoryWarehouseTransfer

#Region "Local Variables"
    Private m_frmInventoryWarehouseTransfer As frmInventoryWarehouseTransfer
#End Region

#Region "Constructors and Destructors"
    Public Sub New()
        m_frmInventoryWarehouseTransfer = New frmInventoryWarehouseTransfer
    End Sub
#End Region

#Region "Methods"
    Public Sub SetProperties(ByRef Prop As RENBEDORProperties) Implements IInventoryWarehouseTransfer.SetProperties
        m_frmInventoryWarehouseTransfer.SetProperties(Prop)
    End Sub

    ''' <summary>
    ''' Afterwards the field is Nothing, so any later call on this object raises
    ''' NullReferenceException.
    ''' </summary>
    Public Sub Dispose() Implements IInventoryWarehouseTransfer.Dispose
        m_frmInventoryWarehouseTransfer.Dispose()
        m_frmInventoryWarehouseTransfer = Nothing
    End Sub

#End Region

#Region "Exposed Forms"
    Public Sub ShowForm() Implements IInventoryWarehouseTransfer.ShowForm
        ' ShowDialog blocks until the form closes, so SelectedDate read afterwards gives the
        ' form's value at closing.
        m_frmInventoryWarehouseTransfer.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads and writes go straight to the form; no copy is kept here.
    ''' </summary>
    Public Property SelectedDate() As Date Implements IInventoryWarehouseTransfer.SelectedDate
        Get
            Return m_frmInventoryWarehouseTransfer.SelectedDate
        End Get
        Set(ByVal Value As Date)
            m_frmInventoryWarehouseTransfer.SelectedDate = Value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' Wraps an embedded alternate-parts control in a dialog, passing the logon name, accounting
''' interfaces, settings and inventory part through to that control. Clicking OK saves the control's
''' data, copies its selected vendor into Vendor and closes with an OK result.
''' </summary>
Public Class frmPurchaseOrderCompare

    Private m_LogonName As String = ""
    Private m_objQB As QBInterface
    Private m_objPT As PeachtreeInt
    Private m_Prop As ESCProperties = Nothing

    Private m_Part As InventoryPart = Nothing

    ''' <summary>
    ''' Holds the caller-set vendor (empty by default) until OK replaces it with the control's
    ''' selection.
    ''' </summary>
    Private m_Vendor As String = ""

#Region "Properties, Set Methods"

    Public Property Vendor() As String
        Get
            Return m_Vendor
        End Get
        Set(ByVal Value As String)
            m_Vendor = Value
        End Set
    End Property

    Public Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(ByVal Value As String)
            m_LogonName = Value

            ' Also pushed into the embedded control so both use the same logon name.
            ctlAltParts.LogonName = Value

        End Set
    End Property

    Public Sub SetQuickBooksInterface(ByRef QBObj As QBInterface)
        ctlAltParts.SetQuickBooksInterface(QBObj)
    End Sub

    Public Sub SetPeachtreeInterface(ByRef PTObj As PeachtreeInt)
        ctlAltParts.SetPeachtreeInterface(PTObj)
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        ctlAltParts.SetProperties(Prop)
    End Sub

    Public Property Part() As InventoryPart
        Get
            Return m_Part
        End Get
        Set(ByVal Value As InventoryPart)


            m_Part = Value


            ' Each assignment re-sends the part to the embedded control.
            ctlAltParts.SetInventoryPart(m_Part)

        End Set
    End Property

#End Region 'Properties, Set Methods

#Region "Event Procedures"
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Saving comes before reading SelectedVendor, so after an OK result the caller can read
        ' Vendor.
        ctlAltParts.Save()
        m_Vendor = ctlAltParts.SelectedVendor

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub
#End Region 'Event Procedures

End Class

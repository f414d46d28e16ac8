' Modal list from which the user picks one vendor, each entry holding a vendor ID, display name
' and PO. Callers add vendors before showing the form, then read SelectedVendor and SelectedPO.
' The first vendor added is selected by default, so those values are filled even if OK is never
' pressed.
Partial Friend Class frmPurchaseOrderFlowVendorList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Shows its vendor name in the list, because the list box displays ToString.
    ''' </summary>
    Private Class VendorItem
        Public szVendorID As String = ""
        Public szVendorName As String = ""
        Public szPO As String = ""

        Public Overrides Function ToString() As String
            Return szVendorName
        End Function
    End Class

    Private m_szSelectedVendor As String = ""
    Public ReadOnly Property SelectedVendor() As String
        Get
            Return m_szSelectedVendor
        End Get
    End Property

    Private m_szSelectedPO As String = ""
    Public ReadOnly Property SelectedPO() As String
        Get
            Return m_szSelectedPO
        End Get
    End Property

    Public ReadOnly Property VendorCount() As Integer
        Get
            Return lbVendor.Items.Count
        End Get
    End Property

    ''' <summary>
    ''' Ignores a vendor whose ID is already listed, keeping the first name and PO given for it.
    ''' </summary>
    Public Sub AddVendor(ByVal szVendorID As String, ByVal szVendorName As String, ByVal szPO As String)
        For Each exVend As VendorItem In lbVendor.Items
            If exVend.szVendorID = szVendorID Then Exit Sub
        Next
        Dim Vend As New VendorItem
        Vend.szVendorID = szVendorID
        Vend.szVendorName = szVendorName
        Vend.szPO = szPO
        lbVendor.Items.Add(Vend)
        ' Selecting the first vendor here keeps the properties filled before the form loads.
        If lbVendor.Items.Count = 1 Then
            m_szSelectedVendor = szVendorID
            m_szSelectedPO = szPO
        End If
    End Sub

    Private Sub frmPurchaseOrderFlowVendorList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Highlights the first entry so the visible selection matches the default properties.
        If lbVendor.Items.Count > 0 Then
            lbVendor.SelectedIndex = 0
            Dim Vend As VendorItem = DirectCast(lbVendor.SelectedItem, VendorItem)
            m_szSelectedVendor = Vend.szVendorID
            m_szSelectedPO = Vend.szPO
        End If
    End Sub

    ''' <summary>
    ''' Copies the highlighted entry's ID and PO into the properties before closing with OK.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Vend As VendorItem = DirectCast(lbVendor.SelectedItem, VendorItem)
        m_szSelectedVendor = Vend.szVendorID
        m_szSelectedPO = Vend.szPO
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

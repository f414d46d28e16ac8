''' <summary>
''' A form that exposes four trim amounts for an invoice image, left, top, right and bottom. Each
''' property passes straight through to the Value of its own control, so reading a property returns
''' the control's current setting and writing one moves it. No dialog-result handling appears here.
''' </summary>
Friend Class frmDesignInvImage
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Public Property TrimLeft() As Integer
        Get
            TrimLeft = tbLeft.Value
        End Get
        Set(ByVal Value As Integer)
            tbLeft.Value = Value
        End Set
    End Property
    Public Property TrimTop() As Integer
        Get
            TrimTop = tbTop.Value
        End Get
        Set(ByVal Value As Integer)
            tbTop.Value = Value
        End Set
    End Property
    Public Property TrimRight() As Integer
        Get
            TrimRight = tbRight.Value
        End Get
        Set(ByVal Value As Integer)
            tbRight.Value = Value
        End Set
    End Property
    Public Property trimBottom() As Integer
        Get
            trimBottom = tbBottom.Value
        End Get
        Set(ByVal Value As Integer)
            tbBottom.Value = Value
        End Set
    End Property


    Private Sub tbRight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRight.ValueChanged

    End Sub
End Class

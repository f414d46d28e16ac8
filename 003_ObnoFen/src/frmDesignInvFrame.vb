''' <summary>
''' A modal dialog for editing an invoice frame's border style, thickness, background colour and
''' border colour. Callers set the four properties to load the current values into the controls,
''' call ShowForm, and read the properties back only when it returns True. Each property reads and
''' writes its control directly, so the form keeps no copy of the values. The OK and Cancel buttons
''' set the dialog result that ShowForm turns into its Boolean.
''' </summary>
Friend Class frmDesignInvFrame
    Implements IDesignInvFrame

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property Style() As modDesignInvoice.DesignInvFrameStyle Implements IDesignInvFrame.Style
        Get
            ' Any text other than the two exact strings, including empty or differently cased
            ' text, reads back as None.
            Select Case cboStyle.Text
                Case "Rounded"
                    Style = modDesignInvoice.DesignInvFrameStyle.DesignInvFrameRound
                Case "Square"
                    Style = modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare
                Case Else
                    Style = modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone
            End Select

        End Get
        Set(ByVal Value As modDesignInvoice.DesignInvFrameStyle)
            ' A value outside the three enum members leaves the combo text unchanged.
            Select Case Value
                Case modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone
                    cboStyle.Text = "None"
                Case modDesignInvoice.DesignInvFrameStyle.DesignInvFrameRound
                    cboStyle.Text = "Rounded"
                Case modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare
                    cboStyle.Text = "Square"
            End Select
        End Set
    End Property
    Public Property Thickness() As Integer Implements IDesignInvFrame.Thickness
        Get
            ' Val reads only the leading number, so "3px" gives 3 and non-numeric text gives 0;
            ' the Double is then rounded to Integer, so "2.5" gives 2.
            Thickness = Val(cboThickness.Text)
        End Get
        Set(ByVal Value As Integer)
            cboThickness.Text = Value.ToString()
        End Set
    End Property

    Public Property FrameBackColor() As Integer Implements IDesignInvFrame.FrameBackColor
        Get
            Return cboBackColor.Color
        End Get
        Set(ByVal Value As Integer)
            ' Fill runs before Color on every assignment, so the colour is set after the list is
            ' filled.
            cboBackColor.Fill()
            cboBackColor.Color = Value
        End Set
    End Property

    Public Property FrameForeColor() As Integer Implements IDesignInvFrame.FrameForeColor
        Get
            Return cboBorderColor.Color
        End Get
        Set(ByVal Value As Integer)
            cboBorderColor.Fill()
            cboBorderColor.Color = Value
        End Set
    End Property


    Private Sub frmDesignInvFrame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The result is set before closing so that ShowDialog in ShowForm returns OK.
        DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    Public Function ShowForm() As Boolean Implements IDesignInvFrame.ShowForm

        ' Closing the window without a button leaves a result other than OK, which gives False.
        If ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ShowForm = True
        Else
            ShowForm = False
        End If

    End Function
End Class

''' <summary>
''' Holds the wizard page for two sales tax entries, numbered 0 and 1, each with a name, account,
''' description, percentage and three check boxes. The read-only properties return the controls
''' themselves rather than their values, so the hosting code reads and sets text and check state
''' directly on this page. The LostFocus handlers check input as the user leaves a box and put focus
''' back when it fails, so the user cannot move on until it passes. Percentages are rewritten to
''' three decimal places before they are range-checked.
''' </summary>
Public Class ctlWizardSalesTax
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public ReadOnly Property Name0() As System.Windows.Forms.TextBox

        Get
            Name0 = txtName0

        End Get

    End Property

    Public ReadOnly Property TaxAccount0() As System.Windows.Forms.TextBox

        Get
            TaxAccount0 = txtTaxAccount0

        End Get

    End Property

    Public ReadOnly Property TaxDesc0() As System.Windows.Forms.TextBox

        Get
            TaxDesc0 = txtTaxDesc0

        End Get

    End Property

    Public ReadOnly Property TaxLabor0() As System.Windows.Forms.CheckBox

        Get
            TaxLabor0 = chkTaxLabor0

        End Get

    End Property

    Public ReadOnly Property TaxMat0() As System.Windows.Forms.CheckBox

        Get
            TaxMat0 = chkTaxMat0

        End Get

    End Property

    Public ReadOnly Property TaxSA0() As System.Windows.Forms.CheckBox

        Get
            TaxSA0 = chkTaxSA0

        End Get

    End Property

    Public ReadOnly Property TaxPerc0() As System.Windows.Forms.TextBox

        Get
            TaxPerc0 = txtTaxPerc0

        End Get

    End Property

    Public ReadOnly Property Name1() As System.Windows.Forms.TextBox

        Get
            Name1 = txtName1

        End Get

    End Property

    Public ReadOnly Property TaxAccount1() As System.Windows.Forms.TextBox

        Get
            TaxAccount1 = txtTaxAccount1

        End Get

    End Property

    Public ReadOnly Property TaxDesc1() As System.Windows.Forms.TextBox

        Get
            TaxDesc1 = txtTaxDesc1

        End Get

    End Property

    Public ReadOnly Property TaxLabor1() As System.Windows.Forms.CheckBox

        Get
            TaxLabor1 = chkTaxLabor1

        End Get

    End Property

    Public ReadOnly Property TaxMat1() As System.Windows.Forms.CheckBox

        Get
            TaxMat1 = chkTaxMat1

        End Get

    End Property

    Public ReadOnly Property TaxSA1() As System.Windows.Forms.CheckBox

        Get
            TaxSA1 = chkTaxSA1

        End Get

    End Property

    Public ReadOnly Property TaxPerc1() As System.Windows.Forms.TextBox

        Get
            TaxPerc1 = txtTaxPerc1

        End Get

    End Property

    Private Sub txtTaxAccount0_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaxAccount0.LostFocus

        ' Trim makes an entry of only spaces count as blank.
        If txtTaxAccount0.Text.Trim = "" Then
            ShowMessageBox("You must enter an account number", vbCritical, "Account Error")
            txtTaxAccount0.Focus()

        End If

    End Sub

    Private Sub txtTaxPerc0_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaxPerc0.LostFocus

        ' Val reads only the leading number, so text with no leading number becomes 0. For
        ' example, "abc" becomes "0.000" and "7.5%" becomes "7.500". The "#0.000" format keeps at
        ' least one whole digit and exactly three decimals, so 6.25 becomes "6.250".
        txtTaxPerc0.Text = Format(Val(txtTaxPerc0.Text), "#0.000")

        ' The check reads the rounded text, so 50.0004 shows as "50.000" and passes, while 50.001
        ' fails.
        If Val(txtTaxPerc0.Text) > 50 Then
            ShowMessageBox("Not a valid tax percentage", vbCritical, "Error")
            txtTaxPerc0.Focus()

        End If

    End Sub

    Private Sub txtTaxPerc1_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaxPerc1.LostFocus

        ' Uses the same rounding and the same 50 limit as the first rate.
        txtTaxPerc1.Text = Format(Val(txtTaxPerc1.Text), "#0.000")

        If Val(txtTaxPerc1.Text) > 50 Then
            ShowMessageBox("Not a valid tax percentage", vbCritical, "Error")
            txtTaxPerc1.Focus()

        End If

    End Sub

End Class

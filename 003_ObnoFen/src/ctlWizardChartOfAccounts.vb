''' <summary>
''' Exposes nine text boxes, txtAccount0 through txtAccount8, to code outside the class through the
''' read-only properties Account0 to Account8, each getter returning its matching field by assigning
''' to the property name. Callers can read or change each box's text and other settings, but cannot
''' swap the control a property returns, and the shared numeric suffix keeps property and field
''' paired one to one.
''' </summary>
Public Class ctlWizardChartOfAccounts

    Public ReadOnly Property Account0() As TextBox
        Get
            Account0 = txtAccount0
        End Get
    End Property
    Public ReadOnly Property Account1() As TextBox
        Get
            Account1 = txtAccount1
        End Get
    End Property
    Public ReadOnly Property Account2() As TextBox
        Get
            Account2 = txtAccount2
        End Get
    End Property
    Public ReadOnly Property Account3() As TextBox
        Get
            Account3 = txtAccount3
        End Get
    End Property
    Public ReadOnly Property Account4() As TextBox
        Get
            Account4 = txtAccount4
        End Get
    End Property
    Public ReadOnly Property Account5() As TextBox
        Get
            Account5 = txtAccount5
        End Get
    End Property
    Public ReadOnly Property Account6() As TextBox
        Get
            Account6 = txtAccount6
        End Get
    End Property
    Public ReadOnly Property Account7() As TextBox
        Get
            Account7 = txtAccount7
        End Get
    End Property
    Public ReadOnly Property Account8() As TextBox
        Get
            Account8 = txtAccount8
        End Get
    End Property

End Class

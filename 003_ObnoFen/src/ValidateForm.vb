''' <summary>
''' The logon dialog (frmValidate): logon name, password and logon date.
''' </summary>
Public Class ValidateForm
    Implements IValidateForm

    ''' <summary>
    ''' Every property passes straight to this one form, so values set before ShowDialog prefill the
    ''' logon, and reading them afterwards gives what was entered.
    ''' </summary>
    Private m_Form As New frmValidate

    Public Property LogonName() As String Implements IValidateForm.LogonName
        Get
            Return m_Form.LogonName
        End Get
        Set(ByVal value As String)
            m_Form.LogonName = value
        End Set
    End Property

    Public Property LogonPassword() As String Implements IValidateForm.LogonPassword
        Get
            Return m_Form.LogonPassword
        End Get
        Set(ByVal value As String)
            m_Form.LogonPassword = value
        End Set
    End Property

    Public Property LogonDate() As Date Implements IValidateForm.LogonDate
        Get
            Return m_Form.LogonDate
        End Get
        Set(ByVal value As Date)
            m_Form.LogonDate = value
        End Set
    End Property

    Public Sub SetCaption(ByVal st As String) Implements IValidateForm.SetCaption
        m_Form.SetCaption(st)
    End Sub

    ''' <summary>
    ''' True when the user pressed OK.
    ''' </summary>
    Public Function ShowDialog() As Boolean Implements IValidateForm.ShowDialog
        ' Any result other than OK, such as Cancel or closing the window, gives False; the entered
        ' values stay readable either way.
        Return m_Form.ShowDialog() = DialogResult.OK
    End Function
End Class

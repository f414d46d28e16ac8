''' <summary>
''' Wraps a frmReceivablesDeposit form behind the IReceivablesDeposit interface and forwards
''' settings and logon values to it. The form is created in the constructor, and ShowDialog shows it
''' modally and then disposes it. SetProperties and the logon setters must therefore be called
''' before ShowDialog, and each instance can be shown only once.
''' </summary>
Public Class ReceivablesDeposit
    Implements IReceivablesDeposit

    Private m_frm As frmReceivablesDeposit

    Public Sub New()
        MyBase.New()
        m_frm = New frmReceivablesDeposit
    End Sub

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties) Implements IReceivablesDeposit.SetProperties
        m_frm.SetProperties(Prop)
    End Sub

    Public Sub ShowDialog() Implements IReceivablesDeposit.ShowDialog
        m_frm.ShowDialog()
        m_frm.Dispose()
    End Sub

    Public Property LogonName() As String Implements IReceivablesDeposit.LogonName
        Get
            Return m_frm.LogonName
        End Get
        Set(ByVal Value As String)
            m_frm.LogonName = Value
        End Set
    End Property

    Public Property LogonDate() As Date Implements IReceivablesDeposit.LogonDate
        Get
            Return m_frm.LogonDate
        End Get
        Set(ByVal Value As Date)
            m_frm.LogonDate = Value
        End Set
    End Property
End Class

' Logon dialog that collects a name, password and date, which callers can preset or read back
' through the properties. Load sets the date to today, so a date assigned before the form loads is
' replaced. OK closes with an OK result only when a date is present.
Imports System.Threading

Friend Class frmValidate

    Public Property LogonName() As String
        Get
            LogonName = txtLogonName.Text
        End Get
        Set(value As String)
            txtLogonName.Text = value
        End Set
    End Property

    Public Property LogonPassword() As String
        Get
            LogonPassword = txtPassword.Text
        End Get
        Set(value As String)
            txtPassword.Text = value
        End Set
    End Property

    Public Property LogonDate() As DateTime
        Get
            ' Only the date part is returned, so a value holding 14:30 comes back as midnight of
            ' that day.
            LogonDate = deLogonDate.Value.Date
        End Get
        Set(value As DateTime)
            ' If the editor refuses a value, the exception is swallowed and the previous date
            ' stays.
            Try
                deLogonDate.Value = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Private Sub frmValidate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        deLogonDate.Value = Now.Date
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If deLogonDate.Value Is Nothing Then
            ShowMessageBox("The date is required", MsgBoxStyle.Exclamation, "Warning")
        Else
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Public Sub SetCaption(ByVal st As String)
        lblLogin.Text = st
    End Sub

    ''' <summary>
    ''' Selecting all on focus lets typing replace the whole entry.
    ''' </summary>
    Private Sub txtLogonName_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLogonName.GotFocus
        txtLogonName.SelectAll()
    End Sub
    Private Sub txtPassword_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPassword.GotFocus
        txtPassword.SelectAll()
    End Sub
    Public Sub New()
        InitializeComponent()
        Thread.Sleep(250)
    End Sub
End Class

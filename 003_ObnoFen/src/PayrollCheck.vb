' Exposes a payroll check dialog through IPayrollCheck, passing the user, logon date, login,
' connection and properties straight to the form. ShowDialog first refreshes tax formulas through
' a download object, with a progress window driven by its events. It then acts on the returned
' status: a connection or update failure only warns, while a missing formula or a general error
' disposes the form and stops. The stored check mode goes into the form before display and is read
' back afterward, so it carries over between calls.
Option Strict On
Option Explicit On

Public Class PayrollCheck
    Implements IPayrollCheck

    ''' <summary>
    ''' This single form instance holds the user, logon date and login values that the properties
    ''' below read and write.
    ''' </summary>
    Private frm As New frmPayrollCheck
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Properties As ESCProperties
    Private m_LogonDate As Date = Now.Date
    Private m_szUser As String = ""
    Private m_eMode As IPayrollCheck.PayrollCheckMode = IPayrollCheck.PayrollCheckMode.Normal

    ''' <summary>
    ''' WithEvents lets the handler at the end of the class receive DownloadProgress while
    ''' DownloadFormulas runs.
    ''' </summary>
    Private WithEvents m_Download As New PayrollDownloadFormulas
    Private frmProgress As frmProgress = Nothing

    Public Property CurrentUser() As String Implements IPayrollCheck.CurrentUser
        Get
            Return frm.CurrentUser
        End Get
        Set(value As String)
            frm.CurrentUser = value
        End Set
    End Property

    Public Property LogonDate() As Date Implements IPayrollCheck.LogonDate
        Get
            Return frm.LogonDate
        End Get
        Set(value As Date)
            frm.LogonDate = value
        End Set
    End Property

    Public Property LoginID() As String Implements IPayrollCheck.LoginID
        Get
            Return frm.ServiceLogin
        End Get
        Set(value As String)
            frm.ServiceLogin = value
        End Set
    End Property

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IPayrollCheck.SetConnection
        m_Conn = Conn
        frm.SetConnection(Conn)
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IPayrollCheck.SetProperties
        m_Properties = Prop
        frm.SetProperties(Prop)
    End Sub

    Public Sub ShowDialog() Implements IPayrollCheck.ShowDialog
        Dim RetVal As PayrollDownloadFormulas.eStatus
        Dim ErrDesc As String = ""

        ' The progress window is created before the download so the progress handler has a window
        ' to update, and it is cleared once the download returns.
        frmProgress = New frmProgress
        frmProgress.SetLabel("Updating tax formulas...")
        frmProgress.Show()
        ' Refresh paints the label before the download call takes over this thread.
        frmProgress.Refresh()

        With m_Download
            .ConnectionObject = m_Conn
            ' The download uses whatever connection SetConnection last stored.
            RetVal = .DownloadFormulas()
            ErrDesc = .ErrorDescription
        End With

        frmProgress.Dispose()
        frmProgress = Nothing

        ' Any status not listed here, including success, falls through to showing the form.
        Select Case RetVal
            Case PayrollDownloadFormulas.eStatus.CouldNotConnect
                ShowMessageBox("Could not connect to the payroll server in order to update tax formulas.  The tax formulas used during your last processing of payroll will be used.", MsgBoxStyle.Exclamation, "Warning")
            Case PayrollDownloadFormulas.eStatus.UnableToUpdate
                ShowMessageBox("Unable to update tax formulas.  The tax formulas used during your last processing of payroll will be used.", MsgBoxStyle.Exclamation, "Warning")
            Case PayrollDownloadFormulas.eStatus.FormulaNotFound
                ShowMessageBox("A formula for one of your tax items could not be located on the server.  Payroll can't be processed.  Please review the formulas attached to your payroll tax items to make sure they are correct.", MsgBoxStyle.Critical, "Error")
                frm.Dispose()
                Exit Sub
            Case PayrollDownloadFormulas.eStatus.GeneralError
                ShowMessageBox("The following error occurred attempting to update payroll tax formulas: " & ErrDesc, MsgBoxStyle.Critical, "Error")
                frm.Dispose()
                Exit Sub
        End Select

        ' The mode is set before InitializeInterface and read back after the dialog closes, so the
        ' next call starts in the mode the user left.
        frm.CheckMode = m_eMode
        frm.InitializeInterface()
        frm.ShowDialog()
        m_eMode = frm.CheckMode
        frm.Dispose()
    End Sub

    Private Sub m_Download_DownloadProgress(iCurrentPosition As Integer, iMaxPosition As Integer) Handles m_Download.DownloadProgress
        ' For example, position 3 of 8 gives 37.5, which CInt rounds to even, giving 38.
        frmProgress.Progress = CInt(CDbl(iCurrentPosition) / CDbl(iMaxPosition) * 100)
    End Sub

    Public Property CheckMode() As IPayrollCheck.PayrollCheckMode Implements IPayrollCheck.CheckMode
        Get
            ' Assigning to the property name sets the value that Get returns.
            CheckMode = m_eMode
        End Get
        Set(value As IPayrollCheck.PayrollCheckMode)
            m_eMode = value
        End Set
    End Property
End Class

''' <summary>
''' Starts a check-processing run in three stages. It refuses to start while a processing form is
''' already open, then refreshes tax formulas from the server behind a progress window. After that
''' it asks for the run's parameters in a PayrollChecksBegin dialog and hands them to a new
''' frmPayrollProcessChecks. SetConnection and SetProperties must be called before Process, because
''' the connection and properties are passed to each object further down. The progress window exists
''' only while the formulas download, and the DownloadProgress handler writes to it during that
''' time.
''' </summary>
Public Class PayrollProcessAllChecks
    Implements IPayrollProcessAllChecks

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As ESCProperties
    Private m_LoginID As String = ""
    Private m_szCurrentUser As String = ""
    ''' <summary>
    ''' Declared WithEvents so that DownloadProgress events raised during DownloadFormulas reach the
    ''' handler at the end of the class.
    ''' </summary>
    Private WithEvents m_Download As New PayrollDownloadFormulas()
    Private frmProgress As frmProgress = Nothing


    Public Sub Process() Implements IPayrollProcessAllChecks.Process
        ' The shared PublicForms.frmProcessChecks acts as the guard against a second run: while it
        ' is not Nothing, a second start is refused.
        If Not PublicForms.frmProcessChecks Is Nothing Then
            ShowMessageBox("Checks are already being processed.",
               MsgBoxStyle.Critical, "Error")
            Return
        End If
        Dim DownloadRet As PayrollDownloadFormulas.eStatus
        Dim msg As String = ""

        '' Download tax formulas and Process Normal Checks And EOM Checks together

        Me.frmProgress = New frmProgress

        ' Refresh paints the label before the blocking download begins.
        Me.frmProgress.SetLabel("Updating tax formulas...")
        Me.frmProgress.Show()
        Me.frmProgress.Refresh()

        With m_Download
            .ConnectionObject = m_Conn

            DownloadRet = .DownloadFormulas()
            msg = .ErrorDescription
        End With

        ' The progress window is released before any result message is shown.
        Me.frmProgress.Dispose()
        Me.frmProgress = Nothing


        ' FormulaNotFound and GeneralError stop the run; CouldNotConnect and UnableToUpdate only
        ' warn and continue with the previous formulas; any other status continues without a
        ' message.
        Select Case DownloadRet
            Case PayrollDownloadFormulas.eStatus.FormulaNotFound
                ShowMessageBox("A formula for one of your tax items could not be located on the server.  Payroll can't be processed.  Please review the formulas attached to your payroll tax items to make sure they are correct.", MsgBoxStyle.Critical, "Error")
                Exit Sub
            Case PayrollDownloadFormulas.eStatus.CouldNotConnect
                ShowMessageBox("Could not connect to the payroll server in order to update tax formulas.  The tax formulas used during your last processing of payroll will be used.", MsgBoxStyle.Exclamation, "Warning")
            Case PayrollDownloadFormulas.eStatus.UnableToUpdate
                ShowMessageBox("Unable to update tax formulas.  The tax formulas used during your last processing of payroll will be used.", MsgBoxStyle.Exclamation, "Warning")
            Case PayrollDownloadFormulas.eStatus.GeneralError
                ShowMessageBox("The following error occurred attempting to update payroll tax formulas: " + msg, MsgBoxStyle.Critical, "Error")
                Exit Sub
        End Select

        Dim frm As IPayrollChecksBegin = New PayrollChecksBegin()
        frm.SetConnection(m_Conn)
        frm.SetProperties(m_Prop)
        ' When the dialog returns False, the run ends before the shared form is created, so the
        ' guard stays clear.
        If Not frm.ShowDialog Then Exit Sub

        ' Assigned before Process runs, so the guard above is already in force while processing is
        ' under way.
        PublicForms.frmProcessChecks = New frmPayrollProcessChecks
        With PublicForms.frmProcessChecks
            .SetConnection(m_Conn)
            .SetProperties(m_Prop)
            .CurrentUser = m_szCurrentUser

            .BankAccount = frm.BankAccount
            .FinPeriod = frm.FinPeriod
            .DateStart = frm.FromDate
            .DateEnd = frm.ToDate
            .PeriodType = frm.PayPeriod
            .CheckDate = frm.CheckDate
            .ServiceLogin = m_LoginID

            ' The form is shown only when its Process reports True.
            If .Process() Then
                .Show()
            End If
        End With

    End Sub
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IPayrollProcessAllChecks.SetConnection
        m_Conn = Conn
    End Sub
    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IPayrollProcessAllChecks.SetProperties
        m_Prop = Prop
    End Sub

    Public Property LoginID() As String Implements IPayrollProcessAllChecks.LoginID
        Get
            Return m_LoginID
        End Get
        Set(ByVal value As String)
            m_LoginID = value
        End Set
    End Property

    Public Property CurrentUser() As String Implements IPayrollProcessAllChecks.CurrentUser
        Get
            Return m_szCurrentUser
        End Get
        Set(ByVal value As String)
            m_szCurrentUser = value
        End Set
    End Property


    Private Sub m_Download_DownloadProgress(ByVal iCurrentPosition As Integer, ByVal iMaxPosition As Integer) Handles m_Download.DownloadProgress
        ' The / operator divides in floating point, so 3 of 12 gives 0.25 * 100 = 25; a zero
        ' maximum gives a non-finite value that CInt cannot convert.
        Me.frmProgress.Progress = CInt((iCurrentPosition / iMaxPosition) * 100)
    End Sub
End Class

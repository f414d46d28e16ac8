''' <summary>
''' Runs one QuickBooks post while showing its progress, then closes itself. The logon, period and
''' invoice-range settings pass straight through to a QBPost instance, so the caller must set them
''' before the form is shown. The post starts when the form is first activated. It keeps the form
''' busy, so closing is refused until the post ends. QBPost raises events during the post to update
''' the label and progress bar. Each handler pumps messages with DoEvents so the form repaints while
''' the post runs on the UI thread.
''' </summary>
Public Class frmQuickBooksPostProgress

    Private WithEvents m_QBPost As New QBPost

    Private m_Busy As Boolean = False

    Public Sub SetQuickbooksObject(ByRef QBObject As QBInterface)
        m_QBPost.SetQuickbooksObject(QBObject)
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_QBPost.SetProperties(Prop)
    End Sub

    Public Property LogonName() As String
        Get
            Return m_QBPost.LogonName
        End Get
        Set(ByVal value As String)
            m_QBPost.LogonName = value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_QBPost.LogonDate
        End Get
        Set(ByVal value As Date)
            m_QBPost.LogonDate = value
        End Set
    End Property

    Public Property FinPeriod() As String
        Get
            Return m_QBPost.FinPeriod
        End Get
        Set(ByVal value As String)
            m_QBPost.FinPeriod = value
        End Set
    End Property

    Public Property FromInvoice() As String
        Get
            Return m_QBPost.FromInvoice
        End Get
        Set(ByVal value As String)
            m_QBPost.FromInvoice = value
        End Set
    End Property

    Public Property ToInvoice() As String
        Get
            Return m_QBPost.ToInvoice
        End Get
        Set(ByVal value As String)
            m_QBPost.ToInvoice = value
        End Set
    End Property

    Private Sub Post()

        ' Set before posting so FormClosing can refuse a close that DoEvents lets through during
        ' the post.
        m_Busy = True

        If Not m_QBPost.Post Then
            ShowMessageBox(m_QBPost.ErrorMessage, MsgBoxStyle.Critical, "Error")
        End If

        ' Cleared before Me.Close so that closing is not cancelled by the FormClosing handler.
        m_Busy = False

        Me.Close()

    End Sub


    Private Sub frmQuickBooksPostProgress_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' The Static keeps its value across activations. The post runs only on the first
        ' activation and not when the form is reactivated, such as after a message box closes.
        Static bShown As Boolean

        If Not bShown Then
            bShown = True

            Me.Post()

        End If

    End Sub

    Private Sub m_QBPost_Notify(ByVal Msg As String) Handles m_QBPost.Notify
        ShowMessageBox(Msg, MsgBoxStyle.Exclamation, "Warning")
    End Sub

    Private Sub frmQuickBooksPostProgress_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_Busy Then e.Cancel = True
    End Sub

    Private Sub m_QBPost_ProgressCaption(ByVal Message As String) Handles m_QBPost.ProgressCaption
        Me.lblProgress.Text = Message
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub m_QBPost_ProgressReport(ByVal Percent As Double) Handles m_QBPost.ProgressReport
        ' Percent is a fraction, so 0.42 becomes a bar value of 42.
        Me.pb.Value = CInt(Percent * 100)
        System.Windows.Forms.Application.DoEvents()
        pb.Refresh()
    End Sub
End Class

' Runs one Peachtree posting as soon as the form is first activated, then closes itself. Callers
' must set the Peachtree object, properties, logon details, period range and invoice range before
' showing the form, since activation starts the post; each value passes straight to the wrapped
' PeachtreePost. Events from the post update the label and progress bar or show warnings, and
' closing is refused while posting.
Imports System.Diagnostics

Public Class frmPeachtreePostProgress
    Private WithEvents m_PTPost As New PeachtreePost
    Private m_Busy As Boolean = False

    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_PTPost.SetPeachtreeObject(PTObject)
    End Sub
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_PTPost.SetProperties(Prop)
    End Sub
    Public Property LogonName() As String
        Get
            Return m_PTPost.LogonName
        End Get
        Set(ByVal Value As String)
            m_PTPost.LogonName = Value
        End Set
    End Property
    Public Property LogonDate() As Date
        Get
            Return m_PTPost.LogonDate
        End Get
        Set(ByVal Value As Date)
            m_PTPost.LogonDate = Value
        End Set
    End Property
    ''' <summary>
    ''' FinPeriod maps to the post object's FromPeriod, pairing with FinPeriodTo as the period
    ''' range.
    ''' </summary>
    Public Property FinPeriod() As String
        Get
            Return m_PTPost.FromPeriod
        End Get
        Set(ByVal Value As String)
            m_PTPost.FromPeriod = Value
        End Set
    End Property
    Public Property FinPeriodTo() As String
        Get
            Return m_PTPost.ToPeriod
        End Get
        Set(ByVal Value As String)
            m_PTPost.ToPeriod = Value
        End Set
    End Property
    Public Property FromInvoice() As String
        Get
            Return m_PTPost.FromInvoice
        End Get
        Set(ByVal Value As String)
            m_PTPost.FromInvoice = Value
        End Set
    End Property
    Public Property ToInvoice() As String
        Get
            Return m_PTPost.ToInvoice
        End Get
        Set(ByVal Value As String)
            m_PTPost.ToInvoice = Value
        End Set
    End Property
    Private Sub Post()
        m_Busy = True
        ' A failed post shows its error message, but the form still closes either way.
        If Not m_PTPost.Post Then ShowMessageBox(m_PTPost.ErrorMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
        m_Busy = False
        ' m_Busy is cleared before this call so FormClosing lets the close go through.
        Me.Close()
    End Sub
    Private Sub frmPeachtreePostProgress_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires again whenever the form regains focus; this static flag is never reset,
        ' so each form instance posts only once.
        Static Busy As Boolean = False
        If Not (Busy) Then
            Busy = True
            Post()
        End If
    End Sub
    Private Sub m_PTPost_Notify(ByVal Msg As String) Handles m_PTPost.Notify
        ShowMessageBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Warning")
    End Sub

    Private Sub frmPeachtreePostProgress_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_Busy Then e.Cancel = True 'can't close during post process
    End Sub

    Private Sub m_PTPost_ProgressCaption(ByVal Message As String) Handles m_PTPost.ProgressCaption
        Me.lblProgress.Text = Message
        ' DoEvents repaints the form while the post runs on the UI thread; it also lets close
        ' attempts reach FormClosing, which cancels them.
        Application.DoEvents()
    End Sub

    Private Sub m_PTPost_ProgressReport(ByVal Percent As Double) Handles m_PTPost.ProgressReport
        ' Percent is a fraction, so 0.42 becomes a bar value of 42.
        Me.pb.Value = CInt(Percent * 100)
        Application.DoEvents()
        Me.pb.Refresh()
    End Sub

End Class

' Shows a trial-period dialog over an embedded background image and reports the user's choice
' through DialogResult. The caller must set NumberOfDaysLeft before the form loads, because Load
' reads it to choose between the days-left labels and the expired message. The try-now panel gives
' OK, the license panel Retry and the exit panel Cancel. The purchase and website panels open a
' browser and leave the dialog open. The bitmap loaded in the constructor is drawn on each Paint
' and disposed on FormClosed.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32

Friend Class frmEvaluation
	Inherits System.Windows.Forms.Form
    'Trial application
	Private m_iNumDays As Integer = 0
    Private m_Background As Bitmap = Nothing

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        m_Background = GetEmbeddedImage("imgESCStartupScreen.bmp")
    End Sub

    Public Property NumberOfDaysLeft() As Integer
        Get
            Return m_iNumDays
        End Get
        Set(value As Integer)
            m_iNumDays = value
        End Set
    End Property

    Private Sub frmEvaluation_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        m_Background.Dispose()
    End Sub

    Private Sub frmEvaluation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Zero means expired: the day labels are hidden, the expired label moves to the top
        ' label's position, and the try-now panel is disabled so its click sets no result. A
        ' negative count takes the Else branch and is displayed as is.
        If m_iNumDays = 0 Then
            lblTrialTop.Visible = False
            lblTrial.Visible = False
            lblTrialBottom.Visible = False
            lblTrialExpired.Visible = True
            lblTrialExpired.Top = lblTrialTop.Top
            pnlTryNow.Enabled = False
        Else
            lblTrialExpired.Visible = False
            lblTrial.Text = m_iNumDays.ToString()
        End If
    End Sub

    Private Function GetBuyNowWebsite() As String
        Dim strWebsite As String = "http://www.vendor.example/buy/"

        Try
            ' If the key is missing, reg is Nothing, so both GetValue and Close throw; the empty
            ' catches then keep the built-in default address.
            Dim reg As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\ESC", True)
            Try
                ' GetValue returns the passed default when the value name is absent.
                strWebsite = reg.GetValue("BuyNowWebsite", strWebsite)
            Catch ex As System.Exception
            End Try

            reg.Close()
        Catch ex As System.Exception
        End Try

        Return strWebsite
    End Function

    Private Sub pnlTryNow_Click(sender As Object, e As EventArgs) Handles pnlTryNow.Click
        'If pnlTryNow.Enabled = True (there are trial days left) then change dialog result to OK
        If pnlTryNow.Enabled Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub pnlPurchase_Click(sender As Object, e As EventArgs) Handles pnlPurchase.Click
        ' No DialogResult is set here, so the dialog stays open after the browser starts.
        Process.Start(GetBuyNowWebsite())

    End Sub

    Private Sub pnlLicense_Click(sender As Object, e As EventArgs) Handles pnlLicense.Click
        'Set dialog result to RETRY
        Me.DialogResult = Windows.Forms.DialogResult.Retry
    End Sub

    Private Sub pnlWebsite_Click(sender As Object, e As EventArgs) Handles pnlWebsite.Click
        Process.Start("http://vendor.example")
    End Sub

    Private Sub frmEvaluation_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The image is stretched to fill the whole client area, whatever its own size.
        e.Graphics.DrawImage(m_Background, Me.ClientRectangle)
    End Sub

    Private Sub pnlExit_Click(sender As Object, e As EventArgs) Handles pnlExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class

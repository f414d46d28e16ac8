''' <summary>
''' Takes a card payment on the gateway's hosted payment page: the page for MerchantWareObject's sale
''' is shown in a browser, and when the gateway sends the browser on to the result, the result is
''' read into MerchantWareObject and the dialog closes with OK. A page that cannot be reached closes
''' it with OK too, with ErrorDescription telling why; Cancel leaves the sale untouched.
''' </summary>
Public Class frmCreditCardChargeWeb
    Private WithEvents m_Browser As WebBrowser

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property MerchantWareObject As SolveTia.MerchantWareTransaction
    Public Property ErrorDescription As String = ""

    Private Sub frmCreditCardChargeWeb_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        lblStatus.Text = "Connecting to " & MerchantWareObject.RequestURL()
        Try
            m_Browser = New WebBrowser With {.Dock = DockStyle.Fill}
            Controls.Add(m_Browser)
            m_Browser.BringToFront()
            m_Browser.Navigate(New Uri(MerchantWareObject.RequestURL()), "", System.Text.Encoding.UTF8.GetBytes(MerchantWareObject.RequestParams()), "Content-Type: application/x-www-form-urlencoded")
        Catch ex As Exception
            Finish("The payment page could not be shown: " & ex.Message)
        End Try
    End Sub

    Private Sub m_Browser_Navigated(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs) Handles m_Browser.Navigated
        Dim szUrl As String = e.Url.ToString
        If szUrl.StartsWith(MerchantWareObject.RequestURL(), StringComparison.OrdinalIgnoreCase) OrElse e.Url.Query.Length = 0 Then
            lblStatus.Text = ""
            Return
        End If
        If MerchantWareObject.Parse(e.Url.Query.TrimStart("?"c)) Then
            Finish("")
        Else
            Finish(MerchantWareObject.ErrorDescription)
        End If
    End Sub

    Private Sub Finish(ByVal szError As String)
        ErrorDescription = szError
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class

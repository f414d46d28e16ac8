Public Class frmAgreementOrderDispatchParts

    ''' <summary>
    ''' Stays MinValue if the dialog is cancelled, since only OK copies the editor's value.
    ''' </summary>
    Private m_SelectedDate As Date = System.DateTime.MinValue
    Public Property SelectedDate() As Date
        Get
            Return m_SelectedDate
        End Get
        Set(ByVal Value As Date)
            m_SelectedDate = Value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        deDate.Value = Now.Date
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If deDate IsNot Nothing Then
            m_SelectedDate = deDate.Value
        End If
        ' Set here because btnOK, unlike btnCancel, has no DialogResult of its own.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class

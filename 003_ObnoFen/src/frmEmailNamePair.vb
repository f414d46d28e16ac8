''' <summary>
''' Edits an email name and address in a form whose text boxes select all their text on entry and
''' whose Help button shows an information message; FormEmailNamePair wraps it behind
''' IFormEmailNamePair. Callers set EmailName, EmailAddress and the caption through SetCaption, then
''' call ShowDialog, which builds a new form, fills its title and boxes from those values and shows
''' it modally. Any result other than Cancel copies the box text back and sets Cancelled False,
''' while Cancel leaves both values and the flag unchanged. Cancelled starts True, and each call
''' disposes its form afterwards.
''' </summary>
Friend Class frmEmailNamePair

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "UI Control Event Handlers"
    Private Sub txtName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Enter
        txtName.SelectionStart = 0
        txtName.SelectionLength = txtName.TextLength
    End Sub
    Private Sub txtEmail_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.Enter
        txtEmail.SelectionStart = 0
        txtEmail.SelectionLength = txtEmail.TextLength
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub


    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        modUtilsBase.ShowMessageBox("No help is attached to this screen yet", MsgBoxStyle.Information, "OK")
    End Sub
#End Region
End Class

Public Class FormEmailNamePair
    Implements IFormEmailNamePair

#Region "Private Variables"
    Private _Cancelled As Boolean = True
    Private _EmailAddress As String = ""
    Private _EmailName As String = ""
    Private _Caption As String = ""

#End Region

    Public ReadOnly Property Cancelled() As Boolean Implements IFormEmailNamePair.Cancelled
        Get
            Return _Cancelled
        End Get
    End Property

    Public Property EmailAddress() As String Implements IFormEmailNamePair.EmailAddress
        Get
            Return _EmailAddress
        End Get
        Set(ByVal Value As String)
            _EmailAddress = Value
        End Set
    End Property

    Public Property EmailName() As String Implements IFormEmailNamePair.EmailName
        Get
            Return _EmailName
        End Get
        Set(ByVal Value As String)
            _EmailName = Value
        End Set
    End Property

    Public Sub SetCaption(ByVal Caption As String) Implements IFormEmailNamePair.SetCaption
        _Caption = Caption
    End Sub


    Public Sub ShowDialog() Implements IFormEmailNamePair.ShowDialog

        Dim frmEmail As New frmEmailNamePair
        With frmEmail
            .Text = _Caption
            .txtName.Text = _EmailName
            .txtEmail.Text = _EmailAddress
            Dim res As DialogResult = .ShowDialog
            If res <> System.Windows.Forms.DialogResult.Cancel Then
                _Cancelled = False
                _EmailName = .txtName.Text
                _EmailAddress = .txtEmail.Text
            End If
        End With
        frmEmail.Dispose()

    End Sub

End Class

''' <summary>
''' Dialog that records how a template is saved: public or per-user, and whether it becomes the
''' default. Its values are meaningful only after cmdOK; closing any other way leaves both False.
''' </summary>
Friend Class frmEmailTplOptions

    Private bPublic As Boolean
    Private bDefault As Boolean

    Public ReadOnly Property PublicTemplate() As Boolean
        Get
            Return bPublic
        End Get
    End Property

    Public ReadOnly Property DefaultTemplate() As Boolean
        Get
            Return bDefault
        End Get
    End Property

    ''' <summary>
    ''' Call before showing the dialog; OK then always records a public template.
    ''' </summary>
    Public Sub DisablePrivate()
        optPublic.Checked = True
        optUser.Enabled = False
    End Sub

    Private Sub frmEmailTplOptions_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdOK_Click(sender As Object, e As System.EventArgs) Handles cmdOK.Click
        If optPublic.Checked Then
            bPublic = True
        Else
            bPublic = False
        End If
        bDefault = chkDefault.Checked
        Me.Close()
    End Sub


End Class

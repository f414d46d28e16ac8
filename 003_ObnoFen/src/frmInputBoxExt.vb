''' <summary>
''' Input dialog whose Init sets the caption, label, default text and length limit. Result stays
''' empty unless OK is clicked; after that it holds the box text as it was at that moment.
''' </summary>
Friend Class frmInputBoxExt
    Private m_szResult As String = ""

    Sub Init(ByVal szCaption As String, ByVal szLabel As String, ByVal szDefault As String, ByVal MaxLen As Integer)
        Me.Text = szCaption
        Me.lblLabel.Text = szLabel
        Me.tbInput.Text = szDefault
        tbInput.MaxLength = MaxLen

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_szResult = tbInput.Text
    End Sub

    Public ReadOnly Property Result() As String
        Get
            Return m_szResult
        End Get
    End Property
End Class

Friend Class frmOpenFirstTime
    Inherits System.Windows.Forms.Form


    Public Property Selected() As Integer
        Get
            If btnUseSample.Checked = True Then
                Selected = 0
            ElseIf btnStartNew.Checked = True Then
                Selected = 1
            ElseIf btnOpenExisting.Checked = True Then
                Selected = 2
            End If
        End Get
        Set(value As Integer)
            Select value
                Case 0
                    btnUseSample.Checked = True
                Case 1
                    btnStartNew.Checked = True
                Case 2
                    btnOpenExisting.Checked = True
            End Select
        End Set
    End Property

    Private Sub frmOpenFirstTime_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
    End Sub
End Class

' A modal dialog that edits a border color and a thickness through IDesignInvLine: the caller sets
' both properties, calls ShowForm, and reads them back once it returns True.
Imports SolveTia.RENBEDORRouter

Friend Class frmDesignInvLine

    Implements IDesignInvLine

    Public Property FrameForeColor() As Integer Implements IDesignInvLine.FrameForeColor
        Get
            Return cboBorderColor.Color
        End Get
        Set(ByVal Value As Integer)
            cboBorderColor.Fill()
            cboBorderColor.Color = Value
        End Set
    End Property

    Public Property Thickness() As Integer Implements IDesignInvLine.Thickness
        Get
            Try
                ' Val reads only the leading number, so "3px" gives 3 and empty text gives 0; CInt
                ' then rounds, so 2.5 becomes 2.
                Thickness = CInt(Val(txtThickness.Text))
            Catch ex As Exception
                ' Text too large for an Integer makes CInt throw, and this reports it as thickness
                ' 0.
                Thickness = 0
            End Try
        End Get
        Set(ByVal Value As Integer)
            txtThickness.Text = Value.ToString
        End Set
    End Property

    Private Sub frmDesignInvLine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' ShowForm tests this result after ShowDialog returns.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Public Function ShowForm() As Boolean Implements IDesignInvLine.ShowForm

        ' Only the OK button yields True; Cancel or closing the window gives False.
        If Me.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Return True
        Else
            Return False
        End If

    End Function

End Class

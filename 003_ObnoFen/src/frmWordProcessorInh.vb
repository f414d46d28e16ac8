Imports System.Runtime.InteropServices
Imports TXTextControl

Friend Class frmWordProcessorInh
    Inherits frmWordProcessor

    ''' <summary>
    ''' Intializes button manual tool tips
    ''' </summary>
    Public Sub SetManualToolTips()
        ctlWP.SetManualToolTips()
    End Sub

    Public Sub SetChildComponent()
        ' A borderless form with no taskbar button can be embedded in the host window.
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None

        '   Display form without a taskbar button 
        Me.SetTopLevel(False)

        'Sets as child still (override in derivative classes)
        SetAsChild()

        '   Hide standard toolbar 
        Me.tb.Visible = False
    End Sub

#Region "Shortcut Keys"
    Private Sub frmWordProcessorInh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Ctrl+R, not Ctrl+I, gives Italic. Other keys pass through, and e.Handled is left unset.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.B
                    ExecuteCommand("Bold")
                Case Keys.R
                    ExecuteCommand("Italic")
                Case Keys.U
                    ExecuteCommand("Underline")
            End Select
        End If
    End Sub
#End Region
End Class

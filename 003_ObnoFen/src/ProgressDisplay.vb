Imports System.Runtime.InteropServices
Imports System.Windows.Forms

''' <summary>
''' AutoDual exposes this class's members to COM callers.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ProgressDisplay

    Private frm As New frmProgress

    Public Sub SetLabel(ByVal s As String)
        frm.SetLabel(s)
    End Sub

    Public Sub ShowForm(owner As IWin32Window)
        frm.Show(owner)
        ' Paints immediately, so the window appears before the caller's work begins.
        frm.Refresh()
    End Sub

    Public Sub Dispose()
        frm.Close()
        ' Once disposed, this instance cannot be shown again.
        frm.Dispose()
    End Sub

    Public Property Progress() As Integer
        Get
            Return frm.Progress
        End Get
        Set(ByVal newValue As Integer)
            ' Any exception here is swallowed, so a failed update leaves the bar at its last
            ' value.
            Try
                frm.Progress = newValue
            Catch ex As Exception
                'sometimes you just can't fix it in VB6, need to make progress bar op on another thread
                'swallow exception
            End Try
        End Set
    End Property
End Class

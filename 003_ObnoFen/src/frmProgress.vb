' Lets callers set the label text and read or write the progress bar value.
Imports System.Windows.Forms

Friend Class frmProgress

    Public Sub SetLabel(ByVal s As String)
        Label3D1.Label = s
        Label3D1.Refresh()
    End Sub

    Public Property Progress() As Integer
        Get
            Return ProgressBar1.Value
        End Get
        Set(ByVal newValue As Integer)
            ' Values outside the bar's Minimum..Maximum throw ArgumentOutOfRangeException.
            ProgressBar1.Value = newValue
        End Set
    End Property
End Class

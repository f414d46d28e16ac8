''' <summary>
''' Wraps a private frmLoadComponents behind ILoadComponents, whose only member frees it.
''' </summary>
Friend Class frmLoadComponents

End Class

Public Class LoadComponents
    Implements ILoadComponents

    Private frm As New ObnoFen.frmLoadComponents

    Public Sub Dispose() Implements ILoadComponents.Dispose
        ' Disposes the form created when this wrapper was instantiated.
        frm.Dispose()
    End Sub

End Class

''' <summary>
''' Wraps frmHistoryCode behind IHistoryCodeForm: AddNew and Modify both go through ShowForm, which
''' builds a fresh form, picks add mode when the code is empty and edit mode otherwise, shows it
''' modally, then disposes it.
''' </summary>
Public Class HistoryCodeForm
    Implements IHistoryCodeForm

    Private WithEvents m_Form As frmHistoryCode
    Public Sub AddNew(ByRef Prop As ESCProperties) Implements IHistoryCodeForm.AddNew
        ShowForm(Prop, "")
    End Sub

    Public Sub Modify(ByRef Prop As ESCProperties, ByVal szCode As String) Implements IHistoryCodeForm.Modify
        ShowForm(Prop, szCode)
    End Sub

    Private Sub ShowForm(ByRef Prop As ESCProperties, ByVal szCode As String)
        m_Form = New frmHistoryCode
        With m_Form
            If szCode <> "" Then
                .Modify(Prop, szCode)
            Else
                .AddNew(Prop)
            End If
            m_Form.ShowDialog()
            m_Form.Dispose()
        End With
    End Sub

End Class

''' <summary>
''' The evaluation screen (frmEvaluation) shown while the copy runs on its evaluation licence:
''' continue the trial, enter a licence code, or exit.
''' </summary>
Public Class Evaluation
    Implements IEvaluation

    Public Property NumberOfDaysLeft As Integer Implements IEvaluation.NumberOfDaysLeft

    Public Function ShowEvaluationForm() As IEvaluation.EvaluationReturn Implements IEvaluation.ShowEvaluationForm
        Using frm As New frmEvaluation
            frm.NumberOfDaysLeft = NumberOfDaysLeft
            Select Case frm.ShowDialog()
                Case DialogResult.OK
                    Return IEvaluation.EvaluationReturn.eContinue
                Case DialogResult.Retry
                    Return IEvaluation.EvaluationReturn.eLicenseCode
                Case Else
                    Return IEvaluation.EvaluationReturn.eExit
            End Select
        End Using
    End Function

    Public Sub Dispose() Implements IEvaluation.Dispose
    End Sub
End Class

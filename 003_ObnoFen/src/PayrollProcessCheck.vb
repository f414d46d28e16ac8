''' <summary>
''' The check the former payroll calculation produced, kept beside the current one
''' (PayrollProcessCheckNew) to show a difference between the two.
''' </summary>
Public Class PayrollProcessCheck
    Public Property PayrollCheck As PayrollCalculateCheck
End Class

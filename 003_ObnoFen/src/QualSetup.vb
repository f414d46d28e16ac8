''' <summary>
''' Wraps the qualification setup dialog behind IQualSetup. It passes the properties object in,
''' shows the form modally, disposes it, and returns True only when the form closes with OK.
''' </summary>
Public Class QualSetup
    Implements IQualSetup

    Public Function ShowDialog(ByRef objProp As ESCProperties) As Boolean Implements IQualSetup.ShowDialog

        Dim frm As frmQualSetup = New frmQualSetup()
        ShowDialog = False

        With frm

            .SetPropertiesObject(objProp)

            If .ShowDialog() = DialogResult.OK Then
                ShowDialog = True
            Else
                ShowDialog = False
            End If

            .Dispose()

        End With

        frm = Nothing

    End Function
    
End Class

Imports System.IO
Imports SolveTia

Public Class DashboardDatabase

    Protected Overrides Sub HideContents()
        MyBase.HideContents()
    End Sub

    ''' <summary>
    ''' Nothing needs loading off the UI thread, so the load reports completion at once.
    ''' </summary>
    Protected Overrides Sub LoadThread()
        LoadComplete()
    End Sub

    Protected Overrides Sub ThreadComplete()
        ' Any failure checking for the file is swallowed and leaves the link's visibility as it
        ' was.
        Try
            'the sample database is not distributed with the product by default.
            'if it exists we show the link to open it..if not, we hide the link
            If File.Exists(modUtilsBase.EXEPath() & "\ZentaVo.xml") Then
                linkSampleCompany.Visible = True
            Else
                linkSampleCompany.Visible = False
            End If
        Catch ex As Exception

        End Try

        ' Outside the Try so the base completion always runs.
        MyBase.ThreadComplete()
    End Sub

    Private Sub linkOpenCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkOpenCompany.Click
        DoDrillDown("RunCommand:ID_OpenCompany")
    End Sub

    Private Sub linkNewCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkNewCompany.Click
        DoDrillDown("RunCommand:ID_NewCompany")
    End Sub

    Private Sub linkSampleCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkSampleCompany.Click
        DoDrillDown("RunCommand:ID_OpenSample")
    End Sub
End Class

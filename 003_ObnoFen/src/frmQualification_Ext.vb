' Sets which activity toolbar items appear on the main bar when defaults are created. Four named
' actions show with text, and Refresh shows as an icon only; other items are left unchanged.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Public Class frmQualification
    Inherits clsFormBase

    Private Sub Activities_CreateDefaults() Handles Activities.CreateDefaults
        For Each citem As ActivitiesToolbar.ActivityItem In Activities.Items
            If citem.Tool.Key = "Edit Customer Information" Or citem.Tool.Key = "Create Dispatch" Or citem.Tool.Key = "Create a Quote" Or citem.Tool.Key = "Display Statement" Then
                citem.DisplayOnMain = True
                citem.DisplayIconOnly = False
            ElseIf citem.Tool.Key = "Refresh" Then
                citem.DisplayOnMain = True
                citem.DisplayIconOnly = True
            End If
        Next
    End Sub


End Class

''' <summary>
''' A dialog for entering or editing a commission code: its name, an active flag, whether commission
''' is figured on sales or profit, and three tiered ranges, each with a low bound, a high bound and
''' a percent, shown as grid rows 1 to 3. SetProperties must run first. It gives the shared
''' EmployeeCommissionCode object its connection and fills the combo and row headers. AddNew or
''' Modify then fills the controls. OK copies the controls back into that same object, saves it, and
''' closes the form with an OK result only if the save succeeds.
''' </summary>
Public Class frmEmployeeCommissionCode

    Private m_objProperties As ESCProperties = Nothing
    Private m_CommCode As New EmployeeCommissionCode

    Public Sub SetProperties(ByRef obj As ESCProperties)
        m_objProperties = obj

        m_CommCode.SetConnection(m_objProperties.ConnectionObject)

        ' Each combo value is the enum's integer as a string, the same form that Modify writes and
        ' cmdOK_Click parses back.
        With cbCalcType
            .AddNameValue("Sales", CInt(EmployeeCommissionCode.CalculateTypeEnum.Sales).ToString, False)
            .AddNameValue("Profit", CInt(EmployeeCommissionCode.CalculateTypeEnum.Profit).ToString, False)
        End With

        ' Row 0 is the header row, so grid rows 1 to 3 hold Ranges items 0 to 2.
        fg.Item(1, 0) = "Range 1"
        fg.Item(2, 0) = "Range 2"
        fg.Item(3, 0) = "Range 3"

        fg.Row = 1
        fg.Col = 1
    End Sub

    Private Sub tbName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbName.KeyPress
        Properstring(sender, e, False)
    End Sub

    Public Sub AddNew()
        tbName.Text = ""
        chkActive.Checked = True
        cbCalcType.Value = CInt(EmployeeCommissionCode.CalculateTypeEnum.Sales).ToString

        ' Only the first range gets a wide default span (0 to 9999999); the other two start at
        ' zero.
        fg.Item(1, "RangeLow") = 0
        fg.Item(1, "RangeHigh") = 9999999
        fg.Item(1, "Percent") = 0

        fg.Item(2, "RangeLow") = 0
        fg.Item(2, "RangeHigh") = 0
        fg.Item(2, "Percent") = 0

        fg.Item(3, "RangeLow") = 0
        fg.Item(3, "RangeHigh") = 0
        fg.Item(3, "Percent") = 0
    End Sub

    Public Function Modify(ByVal ID As String) As Boolean
        If m_CommCode.Load(ID) Then
            tbName.Text = m_CommCode.Name
            chkActive.Checked = m_CommCode.Active

            cbCalcType.Value = CInt(m_CommCode.CalculateType).ToString

            For x As Integer = 0 To 2
                ' Grid row x+1 shows Ranges item x, so this expects at least three loaded ranges.
                Dim thisrange As EmployeeCommissionCode.CommissionRange = CType(m_CommCode.Ranges.Item(x), EmployeeCommissionCode.CommissionRange)
                With fg.Rows(x + 1)
                    .Item("RangeLow") = thisrange.RangeLow
                    .Item("RangeHigh") = thisrange.RangeHigh
                    .Item("Percent") = thisrange.Percent
                End With
            Next
            Return True
        End If
        ShowMessageBox("Error loading: " & m_CommCode.ErrorDescription(), MsgBoxStyle.Critical, "Error")
        Return False
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        m_CommCode.Name = tbName.Text
        m_CommCode.Active = chkActive.Checked

        Try
            ' If the combo value does not convert to an integer, the type falls back to Sales.
            m_CommCode.CalculateType = CType(CInt(cbCalcType.Value), EmployeeCommissionCode.CalculateTypeEnum)
        Catch ex As Exception
            m_CommCode.CalculateType = EmployeeCommissionCode.CalculateTypeEnum.Sales
        End Try


        With m_CommCode
            ' The range list is rebuilt from the grid on each save, so it holds exactly three
            ' entries in row order.
            .Ranges.Clear()

            For x As Integer = 1 To 3
                With fg.Rows(x)
                    Dim thisrange As New EmployeeCommissionCode.CommissionRange()
                    thisrange.RangeLow = CInt(.Item("RangeLow"))
                    thisrange.RangeHigh = CInt(.Item("RangeHigh"))
                    thisrange.Percent = CDbl(.Item("Percent"))
                    m_CommCode.Ranges.Add(thisrange)
                End With
            Next
        End With

        If m_CommCode.Save() Then
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ShowMessageBox("Error saving: " & m_CommCode.ErrorDescription(), MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Enter Commission Code")
    End Sub

    Private Sub fg_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg.AfterEdit
        ' After a high bound is edited, the next row's low bound is set one above it. For example,
        ' a high of 5000 in row 1 makes row 2 start at 5001. The last row has no next row, so it
        ' is excluded.
        If e.Col = fg.Cols.Item("RangeHigh").Index And e.Row < fg.Rows.Count - 1 Then
            fg.Item(e.Row + 1, "RangeLow") = fg.Item(e.Row, "RangeHigh") + 1
        End If
    End Sub

    Private Sub fg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg.Click

    End Sub
End Class

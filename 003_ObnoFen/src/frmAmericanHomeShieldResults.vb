' Holds a grid of per-message import outcomes, one row for each mail message passed to AddResult
' with its customer, job, dispatch and result text, and prints that grid landscape from the
' toolbar.
Partial Friend Class frmAmericanHomeShieldResults

#Region " Public Functions "

	Public Sub AddResult(ByRef objMessage As Dart.PowerTCP.Mail.PopMessage, ByVal szResult As String, ByVal szCustomer As String, ByVal szJob As String, ByVal szDispatch As String)

		With Me.fg
			' Each call appends a new row and fills its cells by column key.
			With .Rows.Add
				' Angle brackets are stripped so only the bare sender address shows.
				.Item("From") = objMessage.Message.From.Address.Replace("<", "").Replace(">", "")
				.Item("Subject") = objMessage.Message.Subject
				.Item("Customer") = szCustomer
				.Item("Job") = szJob
				.Item("Dispatch") = szDispatch
				.Item("Result") = szResult
			End With
		End With

	End Sub

#End Region

#Region " Form Methods "

	Private Sub frmAmericanHomeShieldResults_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
	End Sub

#End Region


#Region " Toolbar "

	Private Sub tb_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick

		' Only the "Print" tool key is handled; other tools do nothing here.
		Select Case e.Tool.Key
			Case Is = "Print"

				Dim pdPrint As System.Drawing.Printing.PrintDocument = fg.PrintParameters.PrintDocument
				With pdPrint.DefaultPageSettings()
					.Landscape = True
					.Margins.Left = 50
					.Margins.Right = 50
				End With

				' The leading tab centers the header text.
				fg.PrintParameters.Header = vbTab & "American Home Shield Import Results"
				fg.PrintParameters.HeaderFont = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
				' The page setup dialog opens first.
				fg.PrintGrid("American Home Shield Import Results", C1.Win.C1FlexGrid.PrintGridFlags.ActualSize Or C1.Win.C1FlexGrid.PrintGridFlags.ShowPageSetupDialog)

		End Select

	End Sub


#End Region

	
End Class

' Modal prompt with one label and one text box. Setup fills both before display, the save button
' only closes the form, and TextValue reads the box live, so callers read it after ShowDialog
' returns.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmInput
	Inherits System.Windows.Forms.Form
	
	
	
	Private Sub frmInput_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
	End Sub
	
	Sub Setup(ByRef szLabel As String, ByRef szDefault As String)
		TextUser.Text = szDefault
		LabelText.Text = szLabel
	End Sub
	
	
	ReadOnly Property TextValue() As String
		Get
			TextValue = TextUser.Text
		End Get
	End Property
	
	Private Sub CommandSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandSave.Click
		Me.Close()
	End Sub
End Class

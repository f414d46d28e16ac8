' Shows the payroll time entry dialog for adding or modifying a record, but only after a security
' check bound to the caller's connection and logon grants the "Time Entry" privilege.
Imports System.Windows.Forms

Public Class PayrollTimeEntryForm
	Implements IPayrollTimeentryForm

	''' <summary>
	''' Set to True when a dialog returns Cancel and never set back to False here.
	''' </summary>
	Private m_bCancelled As Boolean = False

	Public Sub AddNew(ByRef Prop As RENBEDORProperties, ByVal User As String) Implements IPayrollTimeentryForm.AddNew
		Dim obj As ISecurity

		obj = New Security
		obj.ConnectionObject = Prop.ConnectionObject
		obj.LogonName = User
		' Without the privilege no dialog appears and the flag keeps its value.
		If (obj.CheckPrivilege("Time Entry", False)) Then
			Dim newForm As New frmPayrollTimeEntry
			newForm.CurrentUser = User
			newForm.AddNew(Prop)
			If newForm.ShowDialog = Windows.Forms.DialogResult.Cancel Then
				m_bCancelled = True
			End If
			' Forms shown with ShowDialog are not disposed on close, so this releases it.
			newForm.Dispose()
		End If
	End Sub

	Public Sub Modify(ByRef Prop As RENBEDORProperties, ByVal ID As String, ByVal User As String) Implements IPayrollTimeentryForm.Modify
		Dim obj As ISecurity

		obj = New Security
		obj.ConnectionObject = Prop.ConnectionObject
		obj.LogonName = User
		If (obj.CheckPrivilege("Time Entry", False)) Then
			Dim newForm As New frmPayrollTimeEntry
			newForm.CurrentUser = User
			newForm.Modify(Prop, ID)
			If newForm.ShowDialog = Windows.Forms.DialogResult.Cancel Then
				m_bCancelled = True
			End If
			newForm.Dispose()
		End If
	End Sub

	Public ReadOnly Property Cancelled() As Boolean Implements IPayrollTimeentryForm.Cancelled
		Get
			Cancelled = m_bCancelled
		End Get
	End Property

End Class

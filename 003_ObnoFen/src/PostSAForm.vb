' Runs a two-step posting dialog flow from a COM-visible class. A SAPostDispatches dialog gathers
' the posting options, and those options are copied onto the held frmPostSA form. That form is
' then shown with the logon details, properties and whichever accounting objects were supplied.
' Call SetQuickBooksObject or SetPeachtreeObject before ShowForm, or Nothing is passed on.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> Public Class PostSAForm
	Inherits ObjectBase
	
	Private m_frmPostSA As New frmPostSA
	Private m_objQB As QBInterface = Nothing
	Private m_objPT As PeachtreeInt = Nothing
	
	Public Sub SetQuickBooksObject(ByRef obj As QBInterface)
		m_objQB = obj
	End Sub
	
	Public Sub SetPeachtreeObject(ByRef obj As PeachtreeInt)
		m_objPT = obj
	End Sub
	
	Public Function ShowForm() As Boolean
		Dim objSA As New SAPostDispatches
		With objSA
			.LogonDate = m_LogonDate
			.SetProperties(m_objProperties)
			' Cancelling the options dialog returns False, and the posting form is never shown.
			If Not .ShowDialog Then Return False
			m_frmPostSA.CheckPause = .PauseForEach
			m_frmPostSA.EndDate = .EndDate
			m_frmPostSA.QuerySAType = .AgreementType
			m_frmPostSA.QueryTask = .Task
			m_frmPostSA.Customer = .Customer
			m_frmPostSA.InvoiceForm = .InvoiceForm
		End With
		
		With m_frmPostSA
			.LogonName = LogonName
			.SetProperties(m_objProperties)
			.SetPeachtreeObject(m_objPT)
			.SetQuickBooksObject(m_objQB)
			.LogonDate = m_LogonDate
			If .ShowDialog = DialogResult.OK Then
				Return True
			Else
				Return False
			End If
		End With
	End Function
End Class

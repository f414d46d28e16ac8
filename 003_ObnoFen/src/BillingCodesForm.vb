''' <summary>
''' Exposes a frmBillingCodes form through IBillingCodesForm, creating it at construction and
''' passing each interface call straight to it.
''' </summary>
Public Class BillingCodesForm
	Implements IBillingCodesForm
	Dim m_frmBillingCodes As frmBillingCodes
	
	Public Sub New()
		MyBase.New()
		m_frmBillingCodes = New frmBillingCodes
	End Sub
	
	Public Sub AddNew() Implements IBillingCodesForm.AddNew
		m_frmBillingCodes.AddNew()
	End Sub
	
    
	Public Sub Dispose() Implements IBillingCodesForm.Dispose
		m_frmBillingCodes.Dispose()
		' Clearing the field after Dispose means any later call on this wrapper finds no form to
		' pass to.
		m_frmBillingCodes = Nothing
	End Sub
	
	Public Sub ExtLoad(ByVal szBillingCode As String) Implements IBillingCodesForm.ExtLoad
		m_frmBillingCodes.ExtLoad(szBillingCode)
	End Sub
	
	
	Public Sub Modify(ByVal szCode As String) Implements IBillingCodesForm.Modify
		m_frmBillingCodes.Modify(szCode)
	End Sub
	
	
	Public Sub SetProperties(ByRef obj As ESCProperties) Implements IBillingCodesForm.SetProperties
		m_frmBillingCodes.SetProperties(obj)
	End Sub
	
	Public Sub ShowForm() Implements IBillingCodesForm.ShowForm
		' ShowDialog opens the form modally and returns only when it closes.
		m_frmBillingCodes.ShowDialog()
	End Sub
End Class

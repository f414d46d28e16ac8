''' <summary>
''' Wraps one frmTender and forwards every method and property to it, so callers drive the tender
''' dialog through this class alone. The read-only To flags are read from the form each time, so
''' they show its state when read, such as after ShowDialog returns.
''' </summary>
Public Class TenderScreen
	''' <summary>
	''' Created with the wrapper and never replaced, so after Dispose every member still reaches the
	''' disposed form.
	''' </summary>
	Dim m_objTenderForm As New frmTender

	Public Sub FillPayMethods()
		m_objTenderForm.FillPayMethods()
	End Sub

	Public Property LogonDate() As Date
		Get
			Return m_objTenderForm.LogonDate
		End Get
		Set(ByVal Value As Date)
			m_objTenderForm.LogonDate = Value
		End Set
	End Property

	Public Property LogonName() As String
		Get
			Return m_objTenderForm.LogonName
		End Get
		Set(ByVal Value As String)
			m_objTenderForm.LogonName = Value
		End Set
	End Property

	Public Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection)
		m_objTenderForm.SetConnection(obj)
	End Sub

	Public Sub SetProperties(ByRef obj As RENBEDORProperties)
		m_objTenderForm.SetProperties(obj)

	End Sub

	Public Function ShowDialog() As Boolean
		' Only OK gives True; Cancel, closing the window or any other result gives False.
		If m_objTenderForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
			Return True
		End If
		Return False
	End Function

	Public Property SalesRecordObject() As SalesRecord
		Get
			Return m_objTenderForm.SalesRecordObject
		End Get
		Set(ByVal Value As SalesRecord)
			m_objTenderForm.SalesRecordObject = Value
		End Set
	End Property

	Public ReadOnly Property ToPrint() As Boolean
		Get
			Return m_objTenderForm.ToPrint
		End Get
	End Property

	Public ReadOnly Property ToSave() As Boolean
		Get
			Return m_objTenderForm.ToSave
		End Get
	End Property

	Public Sub Dispose()
		m_objTenderForm.Dispose()
	End Sub

	Public ReadOnly Property ToPrintReceipt() As Boolean
		Get
			Return m_objTenderForm.ToPrintReceipt
		End Get
	End Property
End Class

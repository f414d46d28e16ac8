''' <summary>
''' Wraps a single dialog form behind the interface, passing the properties and logon name straight
''' through to it and showing it modally.
''' </summary>
Public Class AgreementReserveBackload
    Implements IAgreementReserveBackload

    ''' <summary>
    ''' Created together with the wrapper, so every call works on this same form instance.
    ''' </summary>
    Dim m_frmAgreementReserveBackload As New frmAgreementReserveBackload

	Public Sub SetProperties(ByRef Prop As RENBEDORProperties) Implements IAgreementReserveBackload.SetProperties
		m_frmAgreementReserveBackload.SetProperties(Prop)
	End Sub

	Public Sub Dispose() Implements IAgreementReserveBackload.Dispose
		' After this call the form cannot be shown again.
		m_frmAgreementReserveBackload.Dispose()
	End Sub

	Public Function ShowForm() As Boolean Implements IAgreementReserveBackload.ShowForm
		m_frmAgreementReserveBackload.ShowDialog()
	End Function

	Public Property LogonName() As String Implements IAgreementReserveBackload.LogonName
		Get
			Return m_frmAgreementReserveBackload.LogonName
		End Get
		Set(ByVal Value As String)
			m_frmAgreementReserveBackload.LogonName = Value
		End Set
	End Property
End Class

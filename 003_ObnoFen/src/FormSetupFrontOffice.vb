''' <summary>
''' Wraps the modal frmSetupFrontOffice dialog behind IFormSetupFrontOffice. Callers set
''' PropertiesObject before calling Show, because Show passes that object to the dialog's
''' LoadFields. After Show returns, callers read Cancelled.
''' </summary>
Public Class FormSetupFrontOffice
    Implements IFormSetupFrontOffice

    Dim m_bCancelled As Boolean
    Dim m_objProperties As ESCProperties

    Public Sub Show() Implements IFormSetupFrontOffice.Show
        Dim dlg As New frmSetupFrontOffice

        dlg.LoadFields(m_objProperties)
        dlg.ShowDialog()
        ' Only a Cancel result sets the flag; any other dialog result, such as OK, clears it.
        If dlg.DialogResult = Windows.Forms.DialogResult.Cancel Then
            m_bCancelled = True
        Else
            m_bCancelled = False
        End If
        dlg = Nothing
    End Sub

    Public ReadOnly Property Cancelled() As Boolean Implements IFormSetupFrontOffice.Cancelled
        Get
            Return m_bCancelled
        End Get
    End Property

    Public Property PropertiesObject() As ESCProperties Implements IFormSetupFrontOffice.PropertiesObject
        Get
            PropertiesObject = m_objProperties
        End Get
        Set(ByVal propObject As ESCProperties)
            m_objProperties = propObject
        End Set
    End Property
End Class

''' <summary>
''' Exposes the ICustomForms members by forwarding each one to a single private frmCustomForms
''' dialog. FormType and the connection, license and properties passed in are stored on that form,
''' so callers set them before ShowForm opens it.
''' </summary>
Public Class CustomForms
    Implements ICustomForms

    ''' <summary>
    ''' Created along with the wrapper, so every call below reaches this same form instance.
    ''' </summary>
    Private m_frmCustomForms As New frmCustomForms

    Public Property FormType As ICustomForms.CustomFormType Implements ICustomForms.FormType
        Get
            Return m_frmCustomForms.FormType
        End Get
        Set(value As ICustomForms.CustomFormType)
            m_frmCustomForms.FormType = value
        End Set
    End Property

    Public Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection) Implements ICustomForms.SetConnection
        m_frmCustomForms.SetConnection(obj)
    End Sub

    Public Sub SetLicense(ByRef objLic As LansaZo) Implements ICustomForms.SetLicense
        m_frmCustomForms.SetLicense(objLic)
    End Sub

    Public Sub SetProperties(ByRef obj As ESCProperties) Implements ICustomForms.SetProperties
        m_frmCustomForms.SetProperties(obj)
    End Sub

    Public Sub Dispose() Implements ICustomForms.Dispose
        m_frmCustomForms.Dispose()
    End Sub

    Public Sub ShowForm() Implements ICustomForms.ShowForm
        ' ShowDialog is modal and returns only after the user closes the form.
        m_frmCustomForms.ShowDialog()
    End Sub

End Class

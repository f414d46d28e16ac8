''' <summary>
''' The payment method editor of the setup lists (frmRecPayMethods).
''' </summary>
Public Class RecPayMethods
    Implements IRecPayMethods

    ''' <summary>
    ''' One form per instance, created with the object; Dispose releases it, so later ShowForm calls
    ''' cannot reuse it.
    ''' </summary>
    Private m_frm As New frmRecPayMethods

    Public Sub SetProperties(ByRef obj As ESCProperties) Implements IRecPayMethods.SetProperties
        m_frm.m_Prop = obj
    End Sub

    Public Sub AddNew() Implements IRecPayMethods.AddNew
        ' Pick AddNew or Modify before ShowForm; ShowForm fills the form, then blocks in
        ' ShowDialog until the form is closed.
        m_frm.OrgPayMethod = ""
    End Sub

    Public Sub Modify(ByVal szPayMethod As String) Implements IRecPayMethods.Modify
        m_frm.OrgPayMethod = szPayMethod
    End Sub

    Public Sub ShowForm() Implements IRecPayMethods.ShowForm
        m_frm.Fill()
        m_frm.ShowDialog()
    End Sub

    Public Sub Dispose() Implements IRecPayMethods.Dispose
        m_frm.Dispose()
    End Sub
End Class

''' <summary>
''' Names the template an agreement is memorized under, with its description (frmSATemplates).
''' </summary>
Public Class SATemplSave
    Implements ISATemplSave

    Private m_frm As New frmSATemplates
    Private m_Prop As ESCProperties
    Private m_bCancelled As Boolean = True

    Public Function ShowForm() As Boolean Implements ISATemplSave.ShowForm
        m_frm.SaveMode = True
        m_frm.Fill(m_Prop)
        m_bCancelled = m_frm.ShowDialog() <> DialogResult.OK
        Return Not m_bCancelled
    End Function

    Public Sub Dispose() Implements ISATemplSave.Dispose
        m_frm.Dispose()
    End Sub

    Public Sub SetProperties(ByRef obj As ESCProperties) Implements ISATemplSave.SetProperties
        m_Prop = obj
    End Sub

    Public ReadOnly Property Cancelled() As Boolean Implements ISATemplSave.Cancelled
        Get
            Return m_bCancelled
        End Get
    End Property

    Public ReadOnly Property SelName() As String Implements ISATemplSave.SelName
        Get
            Return m_frm.txtName.Text.Trim
        End Get
    End Property

    Public ReadOnly Property SelDesc() As String Implements ISATemplSave.SelDesc
        Get
            Return m_frm.txtDesc.Text.Trim
        End Get
    End Property
End Class

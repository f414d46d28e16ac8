''' <summary>
''' Picks the memorized agreement template to load (frmSATemplates).
''' </summary>
Public Class SATemplLoad
    Implements ISATemplLoad

    Private m_frm As New frmSATemplates
    Private m_Prop As ESCProperties
    Private m_bCancelled As Boolean = True

    Public Function ShowForm() As Boolean Implements ISATemplLoad.ShowForm
        m_frm.Fill(m_Prop)
        m_bCancelled = m_frm.ShowDialog() <> DialogResult.OK
        Return Not m_bCancelled
    End Function

    Public Sub Dispose() Implements ISATemplLoad.Dispose
        m_frm.Dispose()
    End Sub

    Public Sub SetProperties(ByRef obj As ESCProperties) Implements ISATemplLoad.SetProperties
        m_Prop = obj
    End Sub

    Public ReadOnly Property Cancelled() As Boolean Implements ISATemplLoad.Cancelled
        Get
            Return m_bCancelled
        End Get
    End Property

    Public ReadOnly Property SelName() As String Implements ISATemplLoad.SelName
        Get
            Return m_frm.txtName.Text.Trim
        End Get
    End Property
End Class

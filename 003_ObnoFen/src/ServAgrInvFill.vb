''' <summary>
''' Asks how an agreement's invoice schedule is filled (frmServAgrInvFill): how many invoices a year,
''' from which date, with what notes.
''' </summary>
Public Class ServAgrInvFill
    Implements IServAgrInvFill

    ''' <summary>
    ''' Every property and call goes straight to this one form, so values set before ShowForm are
    ''' what the dialog starts with, and values read afterwards are what the user left in it.
    ''' </summary>
    Private m_frm As New frmServAgrInvFill

    Public Property Notes() As String Implements IServAgrInvFill.Notes
        Get
            Return m_frm.Notes
        End Get
        Set(ByVal value As String)
            m_frm.Notes = value
        End Set
    End Property

    Public Property Periods() As Integer Implements IServAgrInvFill.Periods
        Get
            Return m_frm.Periods
        End Get
        Set(ByVal value As Integer)
            m_frm.Periods = value
        End Set
    End Property

    Public Property BeginInvoicing() As String Implements IServAgrInvFill.BeginInvoicing
        Get
            Return m_frm.BeginInvoicing
        End Get
        Set(ByVal value As String)
            m_frm.BeginInvoicing = value
        End Set
    End Property

    Public ReadOnly Property Cancelled() As Boolean Implements IServAgrInvFill.Cancelled
        Get
            Return m_frm.Cancelled
        End Get
    End Property

    Public Function ShowForm() As Boolean Implements IServAgrInvFill.ShowForm
        ' The dialog's own result is ignored; success is read from the form's Cancelled flag, so
        ' the form alone decides what counts as cancelling.
        m_frm.ShowDialog()
        Return Not m_frm.Cancelled
    End Function

    Public Sub Dispose() Implements IServAgrInvFill.Dispose
        ' The field still refers to this disposed form afterwards, because the wrapper never
        ' creates another one.
        m_frm.Dispose()
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IServAgrInvFill.SetProperties
        m_frm.SetProperties(Prop)
    End Sub
End Class

''' <summary>
''' Asks which parts of an agreement go into a template (frmServAgrTempOpt): the default values, the
''' task schedule, the estimate and the invoice schedule.
''' </summary>
Public Class ServAgrTempOpt
    Implements IServAgrTempOpt

    Private m_frm As New frmServAgrTempOpt
    ''' <summary>
    ''' Starts True, so Cancelled reads as cancelled until ShowForm has run and the dialog returned
    ''' OK.
    ''' </summary>
    Private m_bCancelled As Boolean = True

    Public Function ShowForm() As Boolean Implements IServAgrTempOpt.ShowForm
        ' Any result other than OK, such as Cancel or closing the window, counts as cancelled.
        m_bCancelled = m_frm.ShowDialog() <> DialogResult.OK
        Return Not m_bCancelled
    End Function

    Public Sub Dispose() Implements IServAgrTempOpt.Dispose
        m_frm.Dispose()
    End Sub

    ''' <summary>
    ''' The interface types this as Object; it holds the Boolean from the last ShowForm, or True
    ''' before any.
    ''' </summary>
    Public ReadOnly Property Cancelled() As Object Implements IServAgrTempOpt.Cancelled
        Get
            Return m_bCancelled
        End Get
    End Property

    ''' <summary>
    ''' The four flags live on the form, so setting them before ShowForm presets its choices, and
    ''' reading them afterwards gives what was chosen.
    ''' </summary>
    Public Property DefaultValues() As Boolean Implements IServAgrTempOpt.DefaultValues
        Get
            Return m_frm.DefaultValues
        End Get
        Set(ByVal value As Boolean)
            m_frm.DefaultValues = value
        End Set
    End Property

    Public Property TaskSched() As Boolean Implements IServAgrTempOpt.TaskSched
        Get
            Return m_frm.TaskSched
        End Get
        Set(ByVal value As Boolean)
            m_frm.TaskSched = value
        End Set
    End Property

    Public Property Estimate() As Boolean Implements IServAgrTempOpt.Estimate
        Get
            Return m_frm.Estimate
        End Get
        Set(ByVal value As Boolean)
            m_frm.Estimate = value
        End Set
    End Property

    Public Property InvSched() As Boolean Implements IServAgrTempOpt.InvSched
        Get
            Return m_frm.InvSched
        End Get
        Set(ByVal value As Boolean)
            m_frm.InvSched = value
        End Set
    End Property
End Class

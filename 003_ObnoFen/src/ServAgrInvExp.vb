''' <summary>
''' Wraps one notes dialog, created in the constructor and kept for the object's lifetime, so
''' callers can set Notes before ShowForm and read it afterwards.
''' </summary>
Public Class ServAgrInvExp
    Implements IServAgrInvExp

    Private m_frmServAgrInvExp As frmServAgrInvExp

    Public Sub New()

        m_frmServAgrInvExp = New frmServAgrInvExp

    End Sub

    Public Sub DisableFillCodes() Implements IServAgrInvExp.DisableFillCodes
        m_frmServAgrInvExp.DisableFillCodes()
    End Sub

    ''' <summary>
    ''' The form reference is cleared here, so any member called after Dispose fails with a null
    ''' reference.
    ''' </summary>
    Public Sub Dispose() Implements IServAgrInvExp.Dispose
        m_frmServAgrInvExp.Dispose()
        m_frmServAgrInvExp = Nothing
    End Sub

    Public Property Notes() As String Implements IServAgrInvExp.Notes
        Get
            Return m_frmServAgrInvExp.Notes
        End Get
        Set(ByVal Value As String)
            m_frmServAgrInvExp.Notes = Value
        End Set
    End Property

    Public Sub ShowForm() Implements IServAgrInvExp.ShowForm
        m_frmServAgrInvExp.ShowDialog()
    End Sub

End Class

' Wraps the add-account dialog form behind the IQBWizAddQBAcct interface, creating the form once
' in the constructor and forwarding every member to it. Callers pass the properties object through
' SetProperties, may preset Account, Category or the description, then call ShowForm to display
' the dialog modally. Afterwards they read Account, Category and Cancelled from the same form, and
' finally call Dispose.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports SolveTia
Public Class QBWizAddQBAcct
    Implements IQBWizAddQBAcct
	
    Private m_frmQBWizAddQBAcct As frmQBWizAddQBAcct
	
    Public Sub New()
        MyBase.New()
        m_frmQBWizAddQBAcct = New frmQBWizAddQBAcct
    End Sub
	
    Public Function ShowForm() As Boolean Implements IQBWizAddQBAcct.ShowForm
        ' True comes back only when the form closed with OK, which its Add button sets after its
        ' checks pass.
        If m_frmQBWizAddQBAcct.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' The form's Add check queries through the connection stored here, so this must run before
    ''' ShowForm.
    ''' </summary>
    Public Sub SetProperties(ByRef obj As ESCProperties) Implements IQBWizAddQBAcct.SetProperties
        m_frmQBWizAddQBAcct.SetProperties(obj)
    End Sub

    Public ReadOnly Property Cancelled() As Boolean Implements IQBWizAddQBAcct.Cancelled
        Get
            Cancelled = m_frmQBWizAddQBAcct.Cancelled
        End Get
    End Property

    Public Property Account() As String Implements IQBWizAddQBAcct.Account
        Get
            Account = m_frmQBWizAddQBAcct.Account
        End Get
        Set(ByVal Value As String)
            m_frmQBWizAddQBAcct.Account = Value
        End Set
    End Property

    Public Sub SetDesc(ByVal Desc As String) Implements IQBWizAddQBAcct.SetDesc
        m_frmQBWizAddQBAcct.SetDesc(Desc)
    End Sub

	
    Public Sub Dispose() Implements IQBWizAddQBAcct.Dispose
        ' The wrapped form is created only once in the constructor, so the wrapper cannot show a
        ' dialog again after this.
        m_frmQBWizAddQBAcct.Dispose()
    End Sub

    Public Property Category() As String Implements IQBWizAddQBAcct.Category
        Get
            Category = m_frmQBWizAddQBAcct.Category
        End Get
        Set(ByVal Value As String)
            m_frmQBWizAddQBAcct.Category = Value
        End Set
    End Property

End Class

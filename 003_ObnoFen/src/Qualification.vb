Imports SolveTia.Models

''' <summary>
''' The customer work-space (qualifying a caller) for a host. It holds the borderless
''' frmQualificationInh, embedded in the host's window given to SetParentWindow (filling it), or
''' shown as a window of its own when no parent is given. Set the properties, QuickBooks and
''' Peachtree objects and the logon before Show, which initializes the form.
''' </summary>
Public Class Qualification

    Private WithEvents m_frm As frmQualificationInh
    Private m_ctlParent As System.Windows.Forms.Control

    ''' <summary>Alt+E in the form: the host shows its activities toolbar.</summary>
    Public Event DisplayActivities()

    Public Sub New()
        m_frm = New frmQualificationInh
    End Sub

    Public Sub SetPropertiesObject(ByVal objProperties As RENBEDORProperties)
        m_frm.SetPropertiesObject(objProperties)
    End Sub

    Public Sub SetQuickBooksObject(ByRef QB As QBInterface)
        m_frm.SetQuickBooksObject(QB)
    End Sub

    Public Sub SetPeachtreeObject(ByRef PT As PeachtreeInt)
        m_frm.SetPeachtreeObject(PT)
    End Sub

    Public Property LogonName() As String
        Get
            Return m_frm.LogonName
        End Get
        Set(ByVal Value As String)
            m_frm.LogonName = Value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_frm.LogonDate
        End Get
        Set(ByVal Value As Date)
            m_frm.LogonDate = Value
        End Set
    End Property

    ''' <summary>The host control the work-space fills (a panel or an MDI child of the host).</summary>
    Public Sub SetParentWindow(ByVal Parent As System.Windows.Forms.Control)
        m_ctlParent = Parent
    End Sub

    ''' <summary>The form itself, for a host that arranges it.</summary>
    Public ReadOnly Property Form() As System.Windows.Forms.Form
        Get
            Return m_frm
        End Get
    End Property

    Public Sub Show()
        If m_ctlParent Is Nothing Then
            m_frm.TopLevel = True
            m_frm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
            m_frm.Text = "Customer Qualification"
        Else
            m_frm.Parent = m_ctlParent
            m_frm.Dock = System.Windows.Forms.DockStyle.Fill
        End If
        m_frm.Show()
    End Sub

    ''' <summary>Shows a customer and location, as a caller-ID or search result does.</summary>
    Public Sub LoadCustomer(ByVal szCustNo As String, ByVal szLocNo As String)
        Dim reqPar As New ReportViewActivityModel With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.ExtCheckCallResults}
        Dim reqParFields As New ReportViewActivityFieldsModel()
        reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = szCustNo, .ParamType = ReportViewActivityFieldModel.ParamEnum.CustNo})
        reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = szLocNo, .ParamType = ReportViewActivityFieldModel.ParamEnum.LocNo})
        reqPar.LaunchValues.Add(reqParFields)
        m_frm.HandleMessage(reqPar)
    End Sub

    Public Sub HandleMessage(ByVal e As ReportViewActivityModel)
        m_frm.HandleMessage(e)
    End Sub

    Public Sub LaunchActivity(ByVal szActivity As String)
        m_frm.LaunchActivity(szActivity)
    End Sub

    Public ReadOnly Property CustNo() As String
        Get
            Return m_frm.CustNo
        End Get
    End Property

    Public ReadOnly Property LocNo() As String
        Get
            Return m_frm.LocNo
        End Get
    End Property

    Public ReadOnly Property EquipmentID() As String
        Get
            Return m_frm.EquipmentID
        End Get
    End Property

    Public ReadOnly Property IsClosed() As Boolean
        Get
            Return m_frm.IsDisposed OrElse m_frm.IsClosed
        End Get
    End Property

    Public Sub SetFocus()
        m_frm.SetFocus()
    End Sub

    Public Sub HideToolbar()
        m_frm.HideToolbar()
    End Sub

    Public Sub Close()
        m_frm.Close()
    End Sub

    Private Sub m_frm_DisplayActivities() Handles m_frm.DisplayActivities
        RaiseEvent DisplayActivities()
    End Sub

End Class

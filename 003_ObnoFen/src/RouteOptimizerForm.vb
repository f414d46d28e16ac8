''' <summary>
''' Wraps one frmRouteOptimizer instance in a class whose AutoDual attribute exposes its members to
''' COM clients. The constructor creates the form. SetProperties and SetJobInfo pass data to it, and
''' ShowForm displays it. Tech, TimeSelected and DateSelected then read the selection back from the
''' form. CloseForm closes the form and clears the reference, so no other member may be called after
''' it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RouteOptimizerForm

    Private m_objForm As frmRouteOptimizer

    Public Sub New()
        m_objForm = New frmRouteOptimizer()
    End Sub

    Public ReadOnly Property Tech() As String
        Get
            Return m_objForm.Tech
        End Get
    End Property

    Public ReadOnly Property TimeSelected() As String
        Get
            Return m_objForm.TimeSelected
        End Get
    End Property
    Public ReadOnly Property DateSelected() As String
        Get
            Return m_objForm.DateSelected
        End Get
    End Property

    Public Property ParentForm() As Object
        Get
            Return m_objForm.ParentFormObject
        End Get
        Set(ByVal Value As Object)
            m_objForm.ParentFormObject = Value
        End Set
    End Property


    Public Function ShowForm() As Boolean
        Try
            ' Show opens the form modelessly and returns at once, so True means only that the form
            ' opened, not that a selection exists yet.
            m_objForm.Show()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Sub SetProperties(ByRef objProp As RENBEDORProperties)
        m_objForm.SetProperties(objProp)
    End Sub
    Public Sub SetJobInfo(ByVal Dispatch As String, ByVal CustName As String, ByVal Addr As String, ByVal Addr2 As String, ByVal City As String, ByVal State As String, ByVal Zip As String, ByVal ServReq As String)
        m_objForm.SetJobInfo(Dispatch, CustName, Addr, Addr2, City, State, Zip, ServReq)
    End Sub

    Public Sub CloseForm()
        m_objForm.Close()
        m_objForm = Nothing
    End Sub

End Class

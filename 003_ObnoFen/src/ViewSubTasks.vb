' Wraps a single frmViewSubTasks dialog behind the IViewSubTasks interface, so callers never work
' with the form directly. Callers pass the connection through SetProperties and set CustNo, LocNo,
' AgrmtNo and MasterTask, and only then call ShowForm. The form reads those values when it loads
' and fills its grid from them. Every property and method here forwards straight to the one form
' instance, and Dispose releases that instance.
Imports SolveTia

Public Class ViewSubTasks
    Implements IViewSubTasks

    ''' <summary>
    ''' Created along with the wrapper and reused for its whole life, so the form's Load event,
    ''' which runs the query, fires only on the first ShowForm call.
    ''' </summary>
    Dim m_frmViewSubTasks As New frmViewSubTasks()

    '********************************************************************************
    'Method:    Dispose
    'Params:    Nothing
    'Returns:   Nothing
    '********************************************************************************
    Public Sub Dispose() Implements IViewSubTasks.Dispose
        ' Disposes the form rather than just hiding it, so ShowForm cannot be used after this.
        m_frmViewSubTasks.Dispose()
    End Sub

    '********************************************************************************
    'Method:    SetProperties
    'Params:    ESCProperties
    'Returns:   Nothing
    '********************************************************************************
    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IViewSubTasks.SetProperties
        ' Must be called before ShowForm, because the form's Load reads the database connection
        ' from this object.
        m_frmViewSubTasks.SetProperties(Prop)
    End Sub

    '********************************************************************************
    'Method:    ShowForm
    'Params:    Nothing
    'Returns:   Boolean
    '********************************************************************************
    Public Function ShowForm() As Boolean Implements IViewSubTasks.ShowForm
        ' Shows the form modally; its exit button sets OK, so that path returns True, while
        ' closing the window any other way returns False.
        If m_frmViewSubTasks.ShowDialog() = DialogResult.OK Then
            ShowForm = True
        Else
            ShowForm = False
        End If
    End Function

    '********************************************************************************
    'Method:    AgrmtNo
    'Params:    Nothing
    'Returns:   String
    '********************************************************************************
    Public Property AgrmtNo() As String Implements IViewSubTasks.AgrmtNo
        Get
            ' Reads back the value the form holds; nothing is validated or converted on the way in
            ' or out.
            AgrmtNo = m_frmViewSubTasks.AgrmtNo
        End Get
        Set(ByVal Value As String)
            m_frmViewSubTasks.AgrmtNo() = Value
        End Set
    End Property

    '********************************************************************************
    'Method:    CustNo
    'Params:    Nothing
    'Returns:   String
    '********************************************************************************
    Public Property CustNo() As String Implements IViewSubTasks.CustNo
        Get
            CustNo = m_frmViewSubTasks.CustNo
        End Get
        Set(ByVal Value As String)
            m_frmViewSubTasks.CustNo() = Value
        End Set
    End Property

    '********************************************************************************
    'Method:    LocNo
    'Params:    Nothing
    'Returns:   String
    '********************************************************************************
    Public Property LocNo() As String Implements IViewSubTasks.LocNo
        Get
            LocNo = m_frmViewSubTasks.LocNo
        End Get
        Set(ByVal Value As String)
            m_frmViewSubTasks.LocNo() = Value
        End Set
    End Property

    '********************************************************************************
    'Method:    MasterTask
    'Params:    Nothing
    'Returns:   String
    '********************************************************************************
    Public Property MasterTask() As String Implements IViewSubTasks.MasterTask
        Get
            MasterTask = m_frmViewSubTasks.MasterTask
        End Get
        Set(ByVal Value As String)
            m_frmViewSubTasks.MasterTask() = Value
        End Set
    End Property


End Class

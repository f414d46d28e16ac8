' Shows the subtasks of one master task in a grid, for viewing only. Callers supply the connection
' through SetProperties and the four key strings through the properties, all before the form
' loads. Load then runs one query filtered by all four keys and copies each record into a new grid
' row. The exit button closes the form with an OK result.
Imports SolveTia

Friend Class frmViewSubTasks

    Private m_objProperties As ESCProperties = Nothing
    ''' <summary>
    ''' The key values default to empty strings and are read only when the form loads.
    ''' </summary>
    Private m_szCustNo As String = ""
    Private m_szLocNo As String = ""
    Private m_szAgrmtNo As String = ""
    Private m_szMasterTask As String = ""

    '********************************************************************************
    'Method:    SetProperties
    'Params:    ESCProperties
    'Returns:   Nothing
    'Purpose:   Set the properties object
    '********************************************************************************
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_objProperties = Prop
    End Sub


    Public Property CustNo() As String
        Get
            Return m_szCustNo
        End Get
        Set(ByVal Value As String)
            m_szCustNo = Value
        End Set
    End Property

    Public Property LocNo() As String
        Get
            LocNo = m_szLocNo
        End Get
        Set(ByVal Value As String)
            m_szLocNo = Value
        End Set
    End Property

    Public Property AgrmtNo() As String
        Get
            AgrmtNo = m_szAgrmtNo
        End Get
        Set(ByVal Value As String)
            m_szAgrmtNo = Value
        End Set
    End Property

    Public Property MasterTask() As String
        Get
            MasterTask = m_szMasterTask
        End Get
        Set(ByVal Value As String)
            m_szMasterTask = Value
        End Set
    End Property

    '********************************************************************************
    'Method:    Form Load
    'Params:    Nothing
    'Returns:   Nothing
    'Purpose:   Load the grid with data.
    '********************************************************************************
    Private Sub frmViewSubTasks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objRecordset As New Recordset

        'Retrieve the records
        With objRecordset
            ' The LEFT JOIN keeps AgrTask rows that have no match in Task, and for those rows Desc
            ' comes back null. Each key passes through SQLStr before it is placed inside quotes,
            ' and the rows come back ordered by Counter. m_objProperties must already be set, or
            ' reading ConnectionObject fails.
            .Open("SELECT AgrTask.Task, Task.[Desc], AgrTask.Skill, AgrTask.Time, AgrTask.LongDesc FROM AgrTask LEFT JOIN Task ON AgrTask.Task = Task.Task " & _
                  "WHERE CustNo = '" & SQLStr(m_szCustNo) & "' and LocNo = '" & SQLStr(m_szLocNo) & "' and AgrmtNo = '" & SQLStr(m_szAgrmtNo) & "' and MasterTask = '" & SQLStr(m_szMasterTask) & "' ORDER BY [Counter]", _
                  m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            ' The cursor is forward-only and read-only, so each record is read once, in order, and
            ' copied into one grid row by column name.
            Do While Not .EOF
                With fg.Rows.Add
                    .Item("Task") = objRecordset.Fields.Item("Task").Value
                    .Item("ShortTaskingDescription") = objRecordset.Fields.Item("Desc").Value
                    .Item("Skill") = objRecordset.Fields.Item("Skill").Value
                    .Item("Time") = objRecordset.Fields.Item("Time").Value
                    .Item("LongTaskingDescription") = objRecordset.Fields.Item("LongDesc").Value
                End With
                .MoveNext()
            Loop
            .Close()
        End With
        ' Releases the recordset reference after Close; the loop has already copied everything the
        ' grid needs.
        objRecordset = Nothing
    End Sub

    '********************************************************************************
    'Method:    cmdExit_Click
    'Params:    Nothing
    'Returns:   Nothing
    'Purpose:   Close this form when the exit button is clicked.
    '********************************************************************************
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Setting OK on exit is what lets the wrapper's ShowForm return True.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class

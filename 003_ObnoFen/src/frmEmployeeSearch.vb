' A modal employee picker. On load it defines six columns on a clsBrowseList, opens a read-only,
' forward-only Employee query into m_dsBrowse, and gives the browse list the scroll bar and panel
' to draw into. SetConnection must be called before the form loads, because CreateRecordSet opens
' the query against m_objConn. A click on the panel or the Enter key stores ColValue(1) of the
' current row in Selected and closes with OK, while Escape closes with Cancel.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class frmEmployeeSearch

    '========================================================================
    ' Module Name   : frmEmployeeSearch
    ' Purpose       : This class provides the functionality for the Employee
    '                 Browse Tool.
    ' Date Created  : 08/02/05
    '========================================================================
    'Variables required for the tool
    Private m_objConn As SolveTia.DatabaseConnection
    Private m_objBrowse As clsBrowseList = New clsBrowseList()
    Private m_dsBrowse As SolveTia.Recordset = New SolveTia.Recordset()

    Private m_objImages As clsImages = New clsImages
    ''' <summary>
    ''' This stays empty unless a row is picked, so callers should check for a DialogResult of OK
    ''' before reading Selected.
    ''' </summary>
    Private m_szSelected As String = ""

    '========================================================================
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)

        m_objConn = Conn

    End Sub

    Public ReadOnly Property Selected() As String
        Get
            Selected = m_szSelected
        End Get
    End Property


    Public Sub Format()

        txtKeys.Top = 0
        With m_objBrowse
            .ImageResourceObj = m_objImages
            'Add the columns that will be displayed
            .AddColumn("EmpName", "Tech", 80, "")
            .AddColumn("EmpNo", "No.", 33, "")
            .AddColumn("LastName", "Last Name", 115, "")
            .AddColumn("FirstName", "First Name", 66, "")
            .AddColumn("Crew", "Crew", 66, "")
            ' The Translate map turns a stored 0 into .T. and -1 into .F., so the Active column
            ' shows the inverse of the stored Inactive flag.
            .AddColumn("Inactive", "Active", 50, "Translate:0=.T.|-1=.F.|")

            'Setup things with the display and recordset
            CreateRecordSet()
            .SetScroll(vsBrowse)
            .SetControl(pnlBrowse)
            .DataSource = m_dsBrowse
            .Fill()

            'Now for the formatting
            .UseGridlines = False
            .FormatBrowse()
            .ExtendRightColumn()

        End With

    End Sub

    Public Sub CreateRecordSet()

        ' State 0 means closed. Closing first lets the same recordset object be reopened each time
        ' the checkbox toggles.
        If m_dsBrowse.State <> 0 Then m_dsBrowse.Close()

        'Initializes the dataset based on the users access.
        If chkShowInactive.Checked = False Then
            ' While the box is unchecked, only rows with Inactive = 0 are loaded; the Else branch
            ' drops that filter. Both queries sort by EmpName and then EmpNo.
            m_dsBrowse.Open("SELECT EmpName, EmpNo, LastName, FirstName, Crew, Inactive FROM Employee " & _
                       "WHERE Inactive = 0 ORDER BY EmpName, EmpNo", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Else
            m_dsBrowse.Open("SELECT EmpName, EmpNo, LastName, FirstName, Crew, Inactive FROM Employee " & _
                       "ORDER BY EmpName, EmpNo", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        End If

    End Sub

    Private Sub chkShowInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowInactive.CheckedChanged

        CreateRecordSet()
        With m_objBrowse
            .DataSource = m_dsBrowse
            .Fill()
            ' Draw repaints with the refilled rows, and focus then goes back to txtKeys.
            m_objBrowse.Draw()
        End With
        txtKeys.Focus()

    End Sub

    Private Sub vsBrowse_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsBrowse.ValueChanged
        ' Scrolling and panel paints both redraw through the browse list, which reads the scroll
        ' position itself.
        m_objBrowse.Draw()
    End Sub

    Private Sub pnlBrowse_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlBrowse.Paint
        m_objBrowse.Draw()
    End Sub

    Private Sub pnlBrowse_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBrowse.MouseDown
        m_objBrowse.MouseDown(e.Button, 0, e.X, e.Y)
    End Sub

    Private Sub pnlBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlBrowse.Click

        m_szSelected = m_objBrowse.ColValue(1)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub frmEmployeeSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Format()
    End Sub

    Private Sub frmEmployeeSearch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtKeys.Focus()
    End Sub

    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

        ' Message 256 is WM_KEYDOWN. Arrow and paging keys go to the browse list, and returning
        ' True consumes them.
        If m.Msg = 256 And ((m.WParam.ToInt32() = Keys.Down) Or (m.WParam.ToInt32() = Keys.Up) Or (m.WParam.ToInt32() = Keys.PageDown) Or (m.WParam.ToInt32() = Keys.PageUp)) Then
            m_objBrowse.KeyDown(m.WParam.ToInt32, 0)
            Return True
        ElseIf m.Msg = 256 And m.WParam.ToInt32() = Keys.Escape Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return True
        ElseIf m.Msg = 256 And m.WParam.ToInt32() = Keys.Enter Then
            ' Enter selects the current row in the same way as a click on the panel.
            m_szSelected = m_objBrowse.ColValue(1)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
            Return True
        Else
            ' Any other message gets the form's normal key handling.
            Return Me.ProcessKeyEventArgs(m)
        End If

    End Function

    Private Sub frmEmployeeSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' This closes the query's recordset when the form closes, if it is still open.
        If m_dsBrowse.State <> 0 Then m_dsBrowse.Close()
    End Sub

End Class

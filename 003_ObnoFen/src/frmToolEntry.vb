' Adds or renames one row of the Tools table, which is keyed by its Tool column. Modify remembers
' the original key and reads that row's description. OK rejects a key that clashes with another
' row, then deletes the original row and inserts the edited one, so every edit is a delete
' followed by an insert.
Option Strict Off
Option Explicit On

''' <summary>A tool the technicians take to tasks (Tools).</summary>
Friend Class frmToolEntry

    Private m_Conn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' "" while adding; otherwise the key of the row that OK deletes.
    ''' </summary>
    Private m_szOriginal As String = ""

    Public Sub AddNew(ByVal Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub Modify(ByVal Conn As SolveTia.DatabaseConnection, ByVal Tool As Object)
        m_Conn = Conn
        m_szOriginal = CStr(Tool)
        tbTool.Text = m_szOriginal
        tbDesc.Text = CStr(ScalarParams(m_Conn, "", "SELECT [Desc] FROM [Tools] WHERE [Tool] = ?", m_szOriginal))
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim szTool As String = tbTool.Text.Trim
        If szTool.Length = 0 Then
            ShowMessageBox("Please enter the tool.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' When the name is unchanged the check is skipped, so editing only the description does
        ' not report a duplicate of itself.
        If szTool <> m_szOriginal AndAlso CInt(ScalarParams(m_Conn, 0, "SELECT COUNT(*) FROM [Tools] WHERE [Tool] = ?", szTool)) > 0 Then
            ShowMessageBox("The tool " & szTool & " already exists.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' The delete and the insert are two separate statements. If the insert fails, the original
        ' row is already gone.
        If m_szOriginal.Length > 0 Then ExecuteParams(m_Conn, "DELETE FROM [Tools] WHERE [Tool] = ?", m_szOriginal)
        ExecuteParams(m_Conn, "INSERT INTO [Tools] ([Tool], [Desc]) VALUES (?, ?)", szTool, tbDesc.Text)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

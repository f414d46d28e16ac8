Option Strict Off
Option Explicit On

''' <summary>
''' Finds a job by (part of) its name for the job boxes that drop down a search; Show answers True
''' when one was chosen, and SelectedID holds its JobID.
''' </summary>
Public Class JobSearch

    Private m_Prop As ESCProperties
    Private m_Filter As String = ""
    Private m_SelectedID As String = ""

    Public ReadOnly Property SelectedID() As String
        Get
            Return m_SelectedID
        End Get
    End Property

    ''' <summary>Filter is more SQL for the WHERE clause of the jobs listed (e.g. "Inactive = 0"), or empty.</summary>
    Public Overloads Function Show(ByVal Prop As ESCProperties, ByVal DefaultValue As String, ByVal Filter As String) As Boolean
        m_Prop = Prop
        m_Filter = Filter
        txtFind.Text = DefaultValue
        FillJobs()
        Return ShowDialog() = System.Windows.Forms.DialogResult.OK
    End Function

    Private Sub FillJobs()
        Dim sql As String = "SELECT [JobID], [Name], [CustNo] FROM [Jobs] WHERE [Name] LIKE ?"
        If m_Filter.Length > 0 Then sql &= " AND (" & m_Filter & ")"
        Dim rs As SolveTia.Recordset = OpenParams(m_Prop.ConnectionObject, sql & " ORDER BY [Name]", txtFind.Text.Trim & "%")
        fgJobs.Rows.Count = 1
        Do While Not rs.EOF
            Dim row As C1.Win.C1FlexGrid.Row = fgJobs.Rows.Add()
            row("JobID") = rs.Fields("JobID").Value
            row("Name") = rs.Fields("Name").Value
            row("CustNo") = rs.Fields("CustNo").Value
            rs.MoveNext()
        Loop
        rs.Close()
        If fgJobs.Rows.Count > 1 Then fgJobs.Row = 1
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        FillJobs()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, fgJobs.DoubleClick
        If fgJobs.Row < 1 Then Exit Sub
        m_SelectedID = CStr(fgJobs.Rows(fgJobs.Row)("JobID"))
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

' Lists crews and technicians from the Employee table as rows of fg, and passes the chosen row to
' the owner through the AddTech event. LoadGrid reads License and the properties object, so the
' owner must set both before the form loads. Adding by button or double-click leaves the dialog
' open, so several rows can be sent in turn.
Option Strict Off
Option Explicit On

Public Class frmDispatchAddTech

  Dim m_objProperties As ESCProperties = Nothing
  Dim m_objLicense As LansaZo = Nothing

  Public Event AddTech(ByVal szEmpName As String, ByVal szEmpNo As String, ByVal szLastName As String, ByVal szFirstName As String, ByVal szSkill As String, ByVal szType As String)

  Public Property License() As LansaZo
    Get
      Return m_objLicense
    End Get
    Set(ByVal value As LansaZo)
      m_objLicense = value
    End Set
  End Property

  Public Sub SetPropertiesObject(ByVal objProperties As ESCProperties)
    m_objProperties = objProperties

  End Sub

  Public Sub SetSkill(ByVal Skill As String)
    lblSkill.Text = Skill

  End Sub

  Private Sub frmDispatchAddTech_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The employee number stays in the row so that AddTech can pass it on, but it is not shown.
    fg.Cols("TechID").Visible = False
    LoadGrid()

  End Sub

  Private Sub LoadGrid()
    Dim objRecordset As SolveTia.Recordset
    Dim szSQL As String

    ' Cuts fg back to row 0 alone, so reloading after the checkbox changes does not duplicate
    ' rows.
    fg.Rows.Count = 1
    objRecordset = New SolveTia.Recordset
    szSQL = ""

    ' Crew rows are added only with the deluxe feature. They come before the technicians, with
    ' blank number, names and skill, and the type "Crew".
    If m_objLicense.FeatureDeluxe Then
      szSQL = "SELECT DISTINCT Crew FROM Employee WHERE Crew <> '' "
      ' Inactive employees are filtered out unless the box is checked.
      If chkInactive.Checked <> True Then
        szSQL = szSQL & "and Inactive = 0 "
      End If
      szSQL = szSQL & "ORDER BY Crew"
      objRecordset.Open(szSQL, m_objProperties.ConnectionObject)

      Do While objRecordset.EOF <> True
        AddRow(objRecordset.Fields("Crew").Value, "", "", "", "", "Crew")
        objRecordset.MoveNext()
      Loop

      objRecordset.Close()
    End If

    ' Employees marked Unassign = 'Y' are always left out, whatever the checkbox says.
    szSQL = "SELECT EmpName, EmpNo, LastName, FirstName, Skill FROM Employee WHERE Unassign <> 'Y' "
    If chkInactive.Checked <> True Then
      szSQL = szSQL & "and Inactive = 0 "
    End If

    szSQL = szSQL & "ORDER BY EmpName, EmpNo"
    objRecordset.Open(szSQL, m_objProperties.ConnectionObject)
    Do While objRecordset.EOF <> True
      AddRow(objRecordset.Fields("EmpName").Value, objRecordset.Fields("EmpNo").Value, objRecordset.Fields("LastName").Value, objRecordset.Fields("FirstName").Value, objRecordset.Fields("Skill").Value, "Tech")
      objRecordset.MoveNext()
    Loop

    objRecordset.Close()

  End Sub

  Private Sub AddRow(ByVal szEmpName As String, ByVal szEmpNo As String, ByVal szLastName As String, ByVal szFirstName As String, ByVal szSkill As String, ByVal szType As String)
    Dim rowAdd As C1.Win.C1FlexGrid.Row

    rowAdd = fg.Rows.Add
    rowAdd("TechID") = szEmpNo
    rowAdd("Technician") = szEmpName
    rowAdd("FirstName") = szFirstName
    rowAdd("LastName") = szLastName
    rowAdd("Skill") = szSkill
    rowAdd("Type") = szType


  End Sub

  Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
    AddTechToParent()
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    ' OK is returned even when nothing was added.
    DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub fg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg.DoubleClick
    AddTechToParent()

  End Sub

  Private Sub AddTechToParent()
    Dim row As C1.Win.C1FlexGrid.Row

    ' Row 0 is never sent, and neither is a negative row index.
    If fg.Row < 1 Then Exit Sub
    row = fg.Rows(fg.Row)
    ' Passes the name first and the number second, to match the event's parameter order.
    RaiseEvent AddTech(row.Item("Technician"), row.Item("TechID"), row.Item("LastName"),
                       row.Item("FirstName"), row.Item("Skill"), row.Item("Type"))

  End Sub

  Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
    LoadGrid()

  End Sub

End Class

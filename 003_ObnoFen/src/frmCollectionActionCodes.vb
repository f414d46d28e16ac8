' AddNew or Modify is called first to give the properties object, and Modify also loads the code
' being edited into the boxes. OK writes the code and description through an optimistic ADO
' recordset. The text boxes are created in code and placed in tlpFields by the constructor.
Imports ADODB

''' <summary>
''' Adds or changes a collection action code (CollActn): the code and what it stands for.
''' </summary>
Public Class frmCollectionActionCodes
    Private m_Prop As ESCProperties
    Private m_OrgCode As String = ""
    ''' <summary>
    ''' Codes are typed in upper case.
    ''' </summary>
    Private ReadOnly txtCode As New TextBox With {.Width = 100, .CharacterCasing = CharacterCasing.Upper}
    Private ReadOnly txtDesc As New TextBox With {.Width = 240}

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        tlpFields.Controls.Add(New Label With {.Text = "Code", .AutoSize = True}, 0, 0)
        tlpFields.Controls.Add(txtCode, 1, 0)
        tlpFields.Controls.Add(New Label With {.Text = "Description", .AutoSize = True}, 0, 1)
        tlpFields.Controls.Add(txtDesc, 1, 1)
    End Sub

    Public Sub AddNew(ByVal Prop As ESCProperties)
        m_Prop = Prop
        ' An empty original code means the form is adding a new code.
        m_OrgCode = ""
    End Sub

    Public Sub Modify(ByVal Prop As ESCProperties, ByVal Code As String)
        m_Prop = Prop
        m_OrgCode = Code
        ' If no row is found, the boxes stay empty.
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [Code], [Desc] FROM [CollActn] WHERE [Code] = ?", Code)
        If Not rs.EOF Then
            txtCode.Text = rs.Fields("Code").Value & ""
            txtDesc.Text = rs.Fields("Desc").Value & ""
        End If
        rs.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim szCode As String = txtCode.Text.Trim
        If szCode.Length = 0 Then
            ShowMessageBox("Enter the action code.", MsgBoxStyle.Exclamation, "Collection Action Code")
            Return
        End If
        ' When modifying, the row is found by its original code so that a renamed code updates the
        ' same row; when adding, the new code is looked up to catch a duplicate.
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockOptimistic, "SELECT * FROM [CollActn] WHERE [Code] = ?", IIf(m_OrgCode.Length > 0, m_OrgCode, szCode))
        ' No row means a new one is added; a row found while adding means the code already exists
        ' and is refused.
        If rs.EOF Then
            rs.AddNew()
        ElseIf m_OrgCode.Length = 0 Then
            rs.Close()
            ShowMessageBox("Action code " & szCode & " already exists.", MsgBoxStyle.Exclamation, "Collection Action Code")
            Return
        End If
        rs.Fields("Code").Value = szCode
        rs.Fields("Desc").Value = txtDesc.Text.Trim
        rs.Update()
        rs.Close()
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class

' Dialog for adding or editing one workers' compensation code row in the PRWorkComp table. Callers
' prepare it with AddNew, which gives a fresh GUID ID, blank fields and the active box checked, or
' with Modify, which loads the row for a given ID into the controls, and then show it. The ID kept
' in m_szItemID ties that load to the later save. On OK the code and description must be
' non-blank, then the row with that ID is updated, or inserted if absent, and the dialog closes
' with OK.
Option Strict Off
Option Explicit On

Imports ADODB
Imports SolveTia

Friend Class frmPayrollWorkmansComp
    Inherits System.Windows.Forms.Form

  ' Member variables
  Private m_objConn As DatabaseConnection = Nothing
  Private m_objProperties As DorteRio = Nothing
  ''' <summary>
  ''' Empty until AddNew or Modify runs; it is the key the OK handler saves under.
  ''' </summary>
  Private m_szItemID As String = ""

  Public Sub SetConnection(ByRef obj As DatabaseConnection)
    m_objConn = obj
  End Sub

  Public Sub SetProperties(ByRef obj As DorteRio)
    m_objProperties = obj
  End Sub

  Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
    ' Blank or whitespace-only input focuses the offending box and keeps the dialog open; the code
    ' is checked before the description.
    If tbCode.Text.Trim.Length = 0 Then
      ShowMessageBox("You must provide a code.", MsgBoxStyle.Critical, "Entry Error")
      tbCode.Focus()
      Exit Sub
    End If

    If tbDesc.Text.Trim.Length = 0 Then
      ShowMessageBox("You must provide a description.", MsgBoxStyle.Critical, "Entry Error")
      tbDesc.Focus()
      Exit Sub
    End If

    'Save record
    Try
      Dim Rst As New SolveTia.Recordset
      With Rst
        ' Apostrophes in the ID are doubled so the quoted literal stays intact, e.g. O'Neil
        ' becomes O''Neil.
        .Open("SELECT * FROM [PRWorkComp] WHERE [ID] = '" & Replace(m_szItemID.Trim, "'", "''") & "'", m_objConn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, -1)
        ' No matching row means a new item such as AddNew's GUID, so a row is inserted; otherwise
        ' the existing row is edited.
        If .EOF Then
          .AddNew()
        Else
          .Edit()
        End If
        .Fields("ID").Value = m_szItemID
        .Fields("Code").Value = tbCode.Text
        .Fields("Desc").Value = tbDesc.Text
        .Fields("Rate").Value = tbRate.Value
        ' The column stores the inverse of the checkbox: checked (active) writes False, unchecked
        ' writes True.
        .Fields("Inactive").Value = IIf(chkActive.Checked = True, False, True)
        .Update()
        .Close()
      End With
      Rst = Nothing
    Catch ex As Exception
      ' A failure leaves DialogResult unset and the form open, so the user can correct the entry
      ' and press OK again.
      ShowMessageBox("Error saving workmans comp code.  Error:" & ex.Message, MsgBoxStyle.Critical, "Error")
      Exit Sub
    End Try

    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Public Sub AddNew(ByRef Conn As SolveTia.DatabaseConnection, _
                    ByRef PropertiesObj As DorteRio)

    m_objConn = Conn
    m_objProperties = PropertiesObj
    ' A freshly generated GUID is expected to match no stored row, so the OK handler takes the
    ' insert path instead of edit.
    m_szItemID = Guid.NewGuid().ToString()

    tbCode.Text = ""
    tbDesc.Text = ""
    tbRate.Value = Nothing
    chkActive.Checked = True
    Me.Text = "Add New Workmans Comp Code"
  End Sub

  Public Sub Modify(ByRef Conn As SolveTia.DatabaseConnection, _
                    ByRef PropertiesObj As DorteRio, _
                    ByVal szID As String)

    m_objConn = Conn
    m_objProperties = PropertiesObj
    m_szItemID = szID
    Me.Text = "Edit Workmans Comp Code"

    Dim Rst As New SolveTia.Recordset
    With Rst
      .Open("SELECT * FROM [PRWorkComp] WHERE [ID] = '" & Replace(m_szItemID.Trim, "'", "''") & "'", m_objConn, _
                  CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
      tbCode.Text = .Fields("Code").Value
      tbDesc.Text = .Fields("Desc").Value
      tbRate.Value = .Fields("Rate").Value
      ' Inverts the stored Inactive flag back into the checkbox, mirroring the conversion done
      ' when saving.
      chkActive.Checked = IIf(.Fields("Inactive").Value, False, True)
      .Close()
    End With
    Rst = Nothing

  End Sub

  Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles tbCode.KeyPress, _
                                                                                             tbDesc.KeyPress

    'Make sure we can handle apostrophes properly
    Properstring(sender, e, False)
  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
    ShowHelp("Enter Workmans Compensation Codes")
  End Sub
End Class

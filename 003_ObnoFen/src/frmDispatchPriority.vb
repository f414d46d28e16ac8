''' <summary>
''' Enters or changes one dispatch priority (DispatchPriority: name, board colour, active) through
''' SolveTia's DispatchPriorityController; renaming one renames the agreement default with it.
''' </summary>
Public Class frmDispatchPriority

    ''' <summary>
    ''' A new form starts with an empty OriginalName, so cmdOK adds a new priority unless Modify has
    ''' loaded one first.
    ''' </summary>
    Private m_Model As New SolveTia.Models.DispatchPriorityModel With {.Name = "", .OriginalName = "", .Active = True}
    Private m_objProperties As ESCProperties

    Public Sub New()
        InitializeComponent()
        ' The colour list is filled here, before AddNew or Modify sets cbColor.Color.
        cbColor.Fill()
    End Sub

    Public Sub SetProperties(ByRef obj As ESCProperties)
        m_objProperties = obj
    End Sub

    Public Sub AddNew()
        ' Resetting OriginalName to empty sends the next OK through Add instead of Modify.
        m_Model = New SolveTia.Models.DispatchPriorityModel With {.Name = "", .OriginalName = "", .Active = True}
        tbName.Text = ""
        chkActive.Checked = True
        cbColor.Color = 0
    End Sub

    ''' <summary>Shows the priority; False (with the message shown) when it cannot be loaded.</summary>
    Public Function Modify(ByVal Name As String) As Boolean
        Try
            m_Model = SolveTia.SQLControllers.DispatchPriorityController.Load(Name)
            ' OriginalName keeps the loaded name, so cmdOK takes the Modify path even if tbName is
            ' changed.
            m_Model.OriginalName = m_Model.Name
        Catch ex As Exception
            ' When loading fails, the fields keep what they showed before and the caller gets
            ' False.
            ShowMessageBox("Error loading: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Return False
        End Try
        tbName.Text = m_Model.Name
        chkActive.Checked = m_Model.Active
        cbColor.Color = m_Model.Color
        Return True
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The name is trimmed, so "High " is saved as "High".
        m_Model.Name = tbName.Text.Trim
        m_Model.Active = chkActive.Checked
        m_Model.Color = cbColor.Color
        Try
            If String.IsNullOrEmpty(m_Model.OriginalName) Then
                SolveTia.SQLControllers.DispatchPriorityController.Add(m_Model)
            Else
                Dim bChangedDefault As Boolean
                SolveTia.SQLControllers.DispatchPriorityController.Modify(m_Model, bChangedDefault)
            End If
        Catch ex As Exception
            ' On a failed save the form stays open with its entries, so the user can correct them
            ' and press OK again.
            ShowMessageBox("Error saving: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Return
        End Try
        ' DialogResult becomes OK only after the save succeeds.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Enter Dispatch Priorities")
    End Sub

    Private Sub tbName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbName.KeyPress
        Properstring(tbName, e, False)
    End Sub

End Class

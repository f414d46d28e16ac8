''' <summary>
''' Edits a single credit rating (name, active flag, color, dispatch restriction) in a dialog.
''' Callers pass properties through SetProperties, which forwards them to the rating object, then
''' call AddNew for defaults or Modify to load a rating by name. OK copies the controls into that
''' same object and saves it.
''' </summary>
Public Class frmCreditRating

    Private m_CreditRating As CreditRating = New CreditRating
    Private m_objProperties As ESCProperties = Nothing

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Fills the color list once, before AddNew or Modify assign a color.
        cbColor.Fill()
    End Sub
    Public Sub SetProperties(ByRef obj As ESCProperties)
        m_objProperties = obj
        m_CreditRating.SetProperties(m_objProperties)
    End Sub

    Public Sub AddNew()
        tbName.Text = ""
        chkActive.Checked = True
        ' New ratings start active and unrestricted, with a fixed default color value.
        cbColor.Color = 14745599
        chkRestrict.Checked = False
    End Sub

    Public Sub Modify(ByVal Name As String)
        If m_CreditRating.Load(Name) Then
            tbName.Text = m_CreditRating.Name
            chkActive.Checked = m_CreditRating.Active
            cbColor.Color = m_CreditRating.Color
            chkRestrict.Checked = m_CreditRating.RestrictDispatch
        Else
            ShowMessageBox("Error loading: " + m_CreditRating.ErrorDescription(), MsgBoxStyle.Critical, "Error")
            ' A failed load ends the dialog as Cancel, so the caller sees no edit.
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        m_CreditRating.Name = tbName.Text
        m_CreditRating.Active = chkActive.Checked
        m_CreditRating.Color = cbColor.Color
        m_CreditRating.RestrictDispatch = chkRestrict.Checked

        If m_CreditRating.Save() Then
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            ' On a failed save the dialog stays open with the entered values, so the user can
            ' correct them and retry.
            ShowMessageBox("Error saving: " + m_CreditRating.ErrorDescription(), MsgBoxStyle.Critical, "Error")

        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Enter Credit Ratings")
    End Sub

    Private Sub tbName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbName.KeyPress
        Properstring(tbName, e, False)
    End Sub
End Class

''' <summary>
''' Dialog for adding or editing one record held by a ReasonLostItem object. SetProperties must come
''' first because it gives that object its connection. After that, call AddNew for a blank entry or
''' Modify to load an existing one by ID. OK copies the fields back and saves.
''' </summary>
Public Class frmReasonQuoteLostItem


    Private m_objProperties As ESCProperties = Nothing
    Private m_Code As New ReasonLostItem

    Public Sub SetProperties(ByRef obj As ESCProperties)
        m_objProperties = obj
        m_Code.SetConnection(m_objProperties.ConnectionObject)
    End Sub

    Private Sub tbName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbName.KeyPress
        Call Properstring(sender, e, False)
    End Sub

    Public Sub AddNew()

        tbName.Text = ""
        chkActive.Checked = True

    End Sub

    ''' <summary>
    ''' On a failed load this shows the error and returns False, so the caller can decide not to
    ''' show the dialog.
    ''' </summary>
    Public Function Modify(ByVal ID As String) As Boolean

        If m_Code.Load(ID) Then

            tbName.Text = m_Code.Name
            chkActive.Checked = m_Code.Active

            Return True
        Else
            ShowMessageBox("Error loading: " & m_Code.ErrorDescription(), MsgBoxStyle.Critical, "Error")
            Return False
        End If


    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click


        m_Code.Name = tbName.Text
        m_Code.Active = chkActive.Checked

        ' If the save fails, the form stays open with its entries so the user can retry.
        If m_Code.Save Then
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ShowMessageBox("Error saving: " & m_Code.ErrorDescription(), MsgBoxStyle.Critical, "Error")
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Enter Reason Quote Rejected Item")
    End Sub
End Class

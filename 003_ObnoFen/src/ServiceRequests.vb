''' <summary>
''' Enters or changes one service request (a Task row entered from the lists, TaskEnter 0): its
''' code, descriptions, the minutes it takes and the skill it needs, kept by ServiceRequestCode.
''' </summary>
Public Class ServiceRequests
    Implements IServiceRequests

    Private m_objRecord As New ServiceRequestCode
    ''' <summary>
    ''' Code the shown request was loaded under, or "" after AddNew. cmdOK passes it to Save beside
    ''' the edited Code, so the two can differ when the user changes the code.
    ''' </summary>
    Private m_szOriginalCode As String = ""

    Public Sub SetConnectionObject(ByVal objConn As SolveTia.DatabaseConnection) Implements IServiceRequests.SetConnectionObject
        ' Each call gives the record a new ESCProperties that carries only the connection.
        m_objRecord.SetProperties(New ESCProperties With {.ConnectionObject = objConn})
    End Sub

    Public Sub AddNew(ByVal objConn As SolveTia.DatabaseConnection) Implements IServiceRequests.AddNew
        SetConnectionObject(objConn)
        m_szOriginalCode = ""
        tbCode.Text = ""
        tbDesc.Text = ""
        tbTime.Text = ""
        tbSkill.Text = ""
        tbLongDesc.Text = ""
    End Sub

    Public Sub Modify(ByVal objConn As SolveTia.DatabaseConnection, ByVal szCode As String) Implements IServiceRequests.Modify
        SetConnectionObject(objConn)
        ' On failure the message is shown and the method returns, leaving the text boxes and the
        ' original code as they were.
        If Not m_objRecord.Load(szCode) Then
            ShowMessageBox("Error loading: " & m_objRecord.ErrorMessage, MsgBoxStyle.Critical, "Error")
            Return
        End If
        m_szOriginalCode = szCode
        tbCode.Text = m_objRecord.Code
        tbDesc.Text = m_objRecord.ShortDescription
        tbTime.Text = CStr(m_objRecord.Time)
        tbSkill.Text = m_objRecord.Skill
        tbLongDesc.Text = m_objRecord.LongDescription
    End Sub

    ''' <summary>Shows the dialog; True when the service request was saved.</summary>
    Public Shadows Function ShowDialog() As Boolean Implements IServiceRequests.ShowDialog
        ' Shadows hides Form.ShowDialog behind the interface's Boolean version; only cmdOK sets
        ' OK, and only after a successful save.
        Return MyBase.ShowDialog() = System.Windows.Forms.DialogResult.OK
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        With m_objRecord
            ' Only the code is trimmed; the descriptions and the skill are stored as typed.
            .Code = tbCode.Text.Trim
            .ShortDescription = tbDesc.Text
            ' Val reads the leading number and ignores the rest, so "45 min" gives 45 and "" or
            ' "abc" gives 0; CInt then rounds a fraction to even, e.g. "12.5" gives 12.
            .Time = CInt(Val(tbTime.Text))
            .Skill = tbSkill.Text
            .LongDescription = tbLongDesc.Text
            ' When Save fails, the dialog stays open with the entries intact so they can be
            ' corrected.
            If Not .Save(m_szOriginalCode) Then
                ShowMessageBox(.ErrorMessage, MsgBoxStyle.Exclamation, "Service request")
                Return
            End If
        End With
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Enter Service Requests")
    End Sub

    Private Sub tbDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbDesc.KeyPress
        Properstring(tbDesc, e, False)
    End Sub

End Class

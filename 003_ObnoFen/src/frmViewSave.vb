Imports SolveTia.Models

Public Class frmViewSave

    Private m_View As ListViewStructure

    Public Property ViewStructureObject() As ListViewStructure
        Get
            Return m_View
        End Get
        Set(ByVal Value As ListViewStructure)
            m_View = Value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        'Make sure that they provided a name
        If Me.tbName.TextLength = 0 Then
            ShowMessageBox("You must provide a name", MsgBoxStyle.Information, "OK")
            Exit Sub
        End If

        'Make sure that they selected whether it was for just them or for all users
        If Not Me.rbGlobal.Checked And Not Me.rbUser.Checked Then
            ShowMessageBox("You must select whether this view will be used by everyone or just you.", MsgBoxStyle.Information, "OK")
            Exit Sub
        End If

        If m_View.ViewType = 0 Or tbName.Text.ToUpper <> m_View.Name.ToUpper Then
            'Clear the ID so that we will get an AutoNumber
            m_View.ID = ""
        End If
        m_View.Name = tbName.Text
        If Me.rbGlobal.Checked Then
            m_View.ViewType = ViewStructure.ViewTypeEnum.[GLOBAL]
        Else
            m_View.ViewType = ViewStructure.ViewTypeEnum.USER
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

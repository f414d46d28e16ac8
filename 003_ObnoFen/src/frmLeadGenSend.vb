' Dialog where the user picks a template, names the output document and gives a first and last
' record number. SetConnection fills the template list from the DocWPTemplate table, and
' SetProperties adjusts the caption and action-button label for the chosen form type. Each button
' stores a result in m_Result and closes the form, which ends the caller's ShowDialog so the
' wrapper can read Result. Preview and the action button close only when ValidateData passes;
' Cancel and the first/last panels close without any checks.
Imports SolveTia
Imports ADODB

Friend Class frmLeadGenSend
    Private m_objConn As DatabaseConnection

    Private m_FormType As ILeadGenSend.FormTypeEnum
    Private m_Result As ILeadGenSend.LeadGenSendResultEnum

    Public ReadOnly Property Result() As ILeadGenSend.LeadGenSendResultEnum
        Get
            Return m_Result
        End Get
    End Property

    Public Sub SetConnection(ByVal Conn As DatabaseConnection)
        m_objConn = Conn

        Dim rsTemp As New SolveTia.Recordset
        Dim strName As String
        Dim strTag As String
        Dim nSource As WPTemplates.WPTemplatesSource
        Dim obj As clsListItem

        With rsTemp
            ' Forward-only, read-only cursor, since rows are read once in order to build the list.
            .Open("SELECT * FROM [DocWPTemplate]", m_objConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            Do While Not .EOF
                ' CStr on a database null throws, so a row with no Name or ID stops the loading.
                strName = CStr(.Fields("Name").Value)
                strTag = CStr(.Fields("ID").Value)
                nSource = CType(CInt(.Fields("Source").Value), WPTemplates.WPTemplatesSource)
                ' The display text is the template name and the hidden tag is its ID, which the
                ' wrapper's TemplateID returns.
                obj = New clsListItem(strName, strTag)
                cbTemplate.Items.Add(obj)

                .MoveNext()
            Loop
        End With

        rsTemp.Close()
    End Sub

    Public Sub SetProperties(ByVal FormType As ILeadGenSend.FormTypeEnum)
        m_FormType = FormType

        Select Case FormType
            Case ILeadGenSend.FormTypeEnum.Emailing
                Me.Text = "Email using a template"
                Me.btnPrint.Text = "Send"

            Case ILeadGenSend.FormTypeEnum.Merging
                Me.Text = "Mail merge using a template"
                Me.btnPrint.Text = "Print"

            Case ILeadGenSend.FormTypeEnum.EmailAndMerge
                Me.Text = "Email all with Email addresses and print remaining"
                Me.btnPrint.Text = "Send"

            ' Any other form type keeps the caption and button text set in the designer.
            Case Else
        End Select
    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If ValidateData() Then
            m_Result = ILeadGenSend.LeadGenSendResultEnum.Preview
            Me.Close()
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If ValidateData() Then
            ' Reports Printing whatever the button is labelled, so the caller tells emailing from
            ' merging by the form type it passed in.
            m_Result = ILeadGenSend.LeadGenSendResultEnum.Printing
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_Result = ILeadGenSend.LeadGenSendResultEnum.Cancelled
        Me.Close()
    End Sub

    ''' <summary>
    ''' No validation here, so the template and name may still be empty when this result comes back.
    ''' </summary>
    Private Sub pnlLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlLast.Click
        m_Result = ILeadGenSend.LeadGenSendResultEnum.SearchLast
        Me.Close()
    End Sub

    Private Sub pnlFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlFirst.Click
        m_Result = ILeadGenSend.LeadGenSendResultEnum.SearchFirst
        Me.Close()
    End Sub

    Private Sub cbTemplate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTemplate.SelectedIndexChanged
        ' Picking a template proposes a default name, e.g. template "Offer" gives "Offer "
        ' followed by today's date as formatted by StringFormatVB.FormatDate; the user may
        ' overwrite it.
        Me.txtName.Text = cbTemplate.Text & " " & StringFormatVB.FormatDate(Now.ToShortDateString)
    End Sub

    Private Function ValidateData() As Boolean
        ' Checks run in order and stop at the first failure, so only one warning appears at a
        ' time.
        If cbTemplate.SelectedItem Is Nothing Then
            modUtilsBase.ShowMessageBox("You must select a template.", MsgBoxStyle.Exclamation, "Warning")
            Return False
        ElseIf Me.txtName.TextLength = 0 Then
            modUtilsBase.ShowMessageBox("The document name is required.", MsgBoxStyle.Exclamation, "Warning")
            Return False
        ElseIf Val(txtLast.Text) < Val(txtFirst.Text) Then
            modUtilsBase.ShowMessageBox("The last record must be after the first record.", MsgBoxStyle.Exclamation, "Warning")
            Return False
        Else
            Return True
        End If
    End Function
End Class

''' <summary>
''' Dialog that edits the default qualification search setting held in a shared properties object.
''' SetPropertiesObject must be called before the form loads, because Load reads the stored code to
''' check the matching option and Save writes the chosen code back. Codes 2 to 10 map to the nine
''' options, and Save writes 1 when none is checked. Escape and Exit close with Cancel and write
''' nothing.
''' </summary>
Friend Class frmQualSetup
	Inherits System.Windows.Forms.Form
	
	Private m_objProperties As ESCProperties = Nothing
	
	Public Sub SetPropertiesObject(ByVal objProp As ESCProperties)
		m_objProperties = objProp
	End Sub

    Private Sub frmQualSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim iVal As Object

        ' A value outside 2 to 10, including "1", checks no option here and leaves the option
        ' states unchanged.
        iVal = m_objProperties.Value(ESCPropertiesBase.eProperties.propQualSearch)
        If iVal = "2" Then
            optCustName.Checked = True
        ElseIf iVal = "3" Then
            optAddress.Checked = True
        ElseIf iVal = "4" Then
            optStreet.Checked = True
        ElseIf iVal = "5" Then
            optPhone.Checked = True
        ElseIf iVal = "6" Then
            optSerial.Checked = True
        ElseIf iVal = "7" Then
            optLocName.Checked = True
        ElseIf iVal = "8" Then
            optEquipID.Checked = True
        ElseIf iVal = "9" Then
            optEmail.Checked = True
        ElseIf iVal = "10" Then
            optContact.Checked = True
        End If

    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim iVal As String

        If optCustName.Checked Then
            iVal = "2"
        ElseIf optAddress.Checked Then
            iVal = "3"
        ElseIf optStreet.Checked Then
            iVal = "4"
        ElseIf optPhone.Checked Then
            iVal = "5"
        ElseIf optSerial.Checked Then
            iVal = "6"
        ElseIf optLocName.Checked Then
            iVal = "7"
        ElseIf optEquipID.Checked Then
            iVal = "8"
        ElseIf optEmail.Checked Then
            iVal = "9"
        ElseIf optContact.Checked Then
            iVal = "10"
        Else
            iVal = "1"
        End If

        ' Only the Save path writes back, and the caller then sees True through the OK result; for
        ' example, checking optPhone stores "5".
        m_objProperties.ValueStr(ESCPropertiesBase.eProperties.propQualSearch) = iVal

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Key preview catches Escape, which cancels, and F1, which opens the help topic, before the
    ''' focused control sees the key; other messages go to normal key processing.
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

        ' ESC button
        If (m.Msg = WM_KEYDOWN And m.WParam.ToInt32 = VK_ESCAPE) Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return True
            ' F1 button
        ElseIf (m.Msg = WM_KEYDOWN And m.WParam.ToInt32 = VK_F1) Then
            ShowHelp("Qualification Default Search")
        Else
            Return Me.ProcessKeyEventArgs(m)
        End If
    End Function

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

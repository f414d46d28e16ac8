' Provides a dialog for entering or editing one collection action record: a record date, an
' optional follow-up date, an action code and a note. Call SetProperties first, because it
' connects and fills the action combo. Then call AddNew for a blank record, or Edit to lock the
' date of an existing one. The caller reads the fields through the properties after the dialog
' returns OK.
Imports SolveTia

Friend Class frmReceivablesCollectRecord
    Private m_Prop As DorteRio
    Private m_LogonDate As Date

    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(Value As Date)
            m_LogonDate = Value
        End Set
    End Property
    Public Sub SetProperties(ByRef Prop As DorteRio)
        m_Prop = Prop
        ' The combo needs its connection before FillNameValue loads the collection action entries.
        cbActionCode.SetConnection(m_Prop.ConnectionObject)
        cbActionCode.FillNameValue(ctlADOFillCombo.FillTypeEnum.CollectionAction, "", "", False)

        tbNotes.SetProperties(m_Prop)
    End Sub

    Public Sub AddNew()
        ' New records default to LogonDate, so set LogonDate before calling AddNew.
        dteDate.Value = m_LogonDate
        dteFollowUp.Value = Nothing
        cbActionCode.Text = ""
        tbNotes.Text = ""
    End Sub

    Public Sub Edit()
        dteDate.ReadOnly = True
    End Sub

    Public Property RecordDate() As Date
        Get
            ' An empty control maps to the default Date value, and the setter maps that value back
            ' to empty, so callers use it to mean "no date".
            If dteDate.Value Is Nothing Then
                Return CDate(Nothing)
            Else
                Return CDate(dteDate.Value)
            End If
        End Get

        Set(Value As Date)
            If Value = CDate(Nothing) Then
                dteDate.Value = Nothing
            Else
                dteDate.Value = Value
            End If
        End Set
    End Property

    Public Property FollowUpDate() As Date
        Get
            If dteFollowUp.Value Is Nothing Then
                Return CDate(Nothing)
            Else
                Return CDate(dteFollowUp.Value)
            End If
        End Get

        Set(Value As Date)
            If Value = CDate(Nothing) Then
                dteFollowUp.Value = Nothing
            Else
                dteFollowUp.Value = Value
            End If
        End Set
    End Property

    Public Property ActionCode() As String
        Get
            Return cbActionCode.Value
        End Get
        Set(Value As String)
            cbActionCode.Value = Value
        End Set
    End Property


    Public Property Note() As String
        Get
            Return tbNotes.Text
        End Get
        Set(Value As String)
            tbNotes.Text = Value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Only the record date is required. OK is set only when this check passes.
        If dteDate.Value Is Nothing Then
            ShowMessageBox("The date is required.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub
End Class

' Wraps a modal template-selection dialog behind ILeadGenSend so callers only deal with the
' interface. Init must run first: it creates the form, which fills its template list from the
' given connection and sets its caption and action-button text from the form type. ShowForm then
' blocks until the dialog closes and returns whichever result the clicked button stored. The
' properties read and write the dialog's controls directly, so they can preset values before
' ShowForm or read the choices afterwards, but only until Dispose clears the form.
Imports SolveTia


Public Class LeadGenSend : Implements ILeadGenSend
    Private m_frmLeadGenSend As frmLeadGenSend

    Public Sub Init(ByRef Conn As DatabaseConnection, ByVal FormType As ILeadGenSend.FormTypeEnum) Implements ILeadGenSend.Init
        m_frmLeadGenSend = New frmLeadGenSend
        With m_frmLeadGenSend
            .SetConnection(Conn)
            .SetProperties(FormType)
        End With
    End Sub

    Public Function ShowForm() As ILeadGenSend.LeadGenSendResultEnum Implements ILeadGenSend.ShowForm
        m_frmLeadGenSend.ShowDialog()
        Return m_frmLeadGenSend.Result
    End Function

    Public Sub Dispose() Implements ILeadGenSend.Dispose
        ' The Nothing check and reset mean a second Dispose, or one before Init, does nothing.
        If Not m_frmLeadGenSend Is Nothing Then
            m_frmLeadGenSend.Dispose()
            m_frmLeadGenSend = Nothing
        End If
    End Sub

    Public Property RecordFirst() As Integer Implements ILeadGenSend.RecordFirst
        Get
            ' Val reads the leading number and gives 0 for empty text, so "12abc" yields 12; CInt
            ' then rounds, so "3.6" yields 4, and a value outside the Integer range throws.
            Return CInt(Val(m_frmLeadGenSend.txtFirst.Text))
        End Get
        Set(ByVal Value As Integer)
            m_frmLeadGenSend.txtFirst.Text = Value.ToString
        End Set
    End Property

    Public Property RecordLast() As Integer Implements ILeadGenSend.RecordLast
        Get
            Return CInt(Val(m_frmLeadGenSend.txtLast.Text))
        End Get
        Set(ByVal Value As Integer)
            m_frmLeadGenSend.txtLast.Text = Value.ToString
        End Set
    End Property

    Public ReadOnly Property DocumentName() As String Implements ILeadGenSend.DocumentName
        Get
            Return m_frmLeadGenSend.txtName.Text
        End Get
    End Property

    Public ReadOnly Property TemplateID() As String Implements ILeadGenSend.TemplateID
        Get
            ' Any failure, such as a selected item that is not a clsListItem, makes the property
            ' return an empty string instead of throwing.
            Try
                Dim obj As clsListItem

                obj = CType(m_frmLeadGenSend.cbTemplate.SelectedItem, clsListItem)
                ' Tag holds the template's ID column, loaded when the form was filled.
                If Not obj Is Nothing Then Return obj.Tag

                Return ""

            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public Property Attach() As Boolean Implements ILeadGenSend.Attach
        Get
            Return m_frmLeadGenSend.chkAttach.Checked
        End Get
        Set(ByVal Value As Boolean)
            m_frmLeadGenSend.chkAttach.Checked = Value
        End Set
    End Property

End Class

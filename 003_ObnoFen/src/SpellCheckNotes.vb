' Wraps a notes text box and a toolbar in a user control that adds RapidSpell spell checking and a
' date/time stamp tool. The spell-check objects are built lazily, on first entry into the box or
' on the first Spell Check click. They are coupled so the as-you-type checker and the modal dialog
' work on the same text box, and they are released when the control's handle is destroyed. The
' inner box's text, enter and leave events are re-raised as the control's own. The dialog's
' finished event stores the cancel state, which the toolbar handler reads once the modal check
' returns.
Imports Infragistics.Win.UltraWinToolbars

Public Class SpellCheckNotes
    ' RapidSpell
    Private m_Prop As RENBEDORProperties
    Private m_Coupler As Keyoti.RapidSpell.RapidSpellAYTDialogCoupler
    Private m_Spell As Keyoti.RapidSpell.RapidSpellAsYouType
    Private WithEvents m_SpellDialog As Keyoti.RapidSpell.RapidSpellDialog
    ' Raised when the value of the notes change
    Public Event InsertedDateTimeIntoNotes(ByVal value As String)
    Public Event TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Enter(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Assigned only from SpellCheckFinished, so it holds the result of the most recent check.
    ''' </summary>
    Private m_SpellCancelled As Boolean = False

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop
    End Sub

    Public Property Label() As String
        Get
            Dim tbl As LabelTool
            ' DirectCast throws if the tool keyed "Label" is not a LabelTool.
            tbl = DirectCast(tb.Tools("Label"), LabelTool)
            Return tbl.SharedProps.Caption
        End Get

        Set(ByVal value As String)
            Dim tbl As LabelTool
            tbl = DirectCast(tb.Tools("Label"), LabelTool)
            tbl.SharedProps.Caption = value
            ' An empty caption hides the label tool; a Nothing value would throw on Length.
            If value.Length = 0 Then
                tbl.SharedProps.Visible = False
            Else
                tbl.SharedProps.Visible = True
            End If
        End Set
    End Property

    Public Property SelectionStart() As Integer
        Get
            Return tbNotes.SelectionStart
        End Get
        Set(ByVal value As Integer)
            tbNotes.SelectionStart = value
        End Set
    End Property

    Public Property SelectionLength() As Integer
        Get
            Return tbNotes.SelectionLength
        End Get
        Set(ByVal value As Integer)
            tbNotes.SelectionLength = value
        End Set
    End Property

    Public Shadows Property Text() As String
        Get
            Return tbNotes.Text
        End Get
        Set(ByVal value As String)
            ' Switch of spell checking before changing text
            ' This stops dialogue echo later from spell checking every character
            If m_Spell IsNot Nothing Then
                m_Spell.TextComponent = Nothing
            End If
            tbNotes.Text = value
            If m_Spell IsNot Nothing Then
                m_Spell.TextComponent = tbNotes
            End If
        End Set
    End Property

    Public Property SelectedText() As String
        Get
            Return tbNotes.SelectedText
        End Get
        Set(ByVal value As String)
            tbNotes.SelectedText = value
        End Set
    End Property

    Public Sub InsertDateTimeIntoNotes()
        Dim str As String
        ' The stamp is the current time and the logon name, each followed by " - ". Assigning
        ' SelectedText replaces any selection, or inserts at the caret when nothing is selected.
        str = Now.ToString & " - " & SolveTia.RENBEDORBase.RENBEDORBase.LogonName & " - "
        tbNotes.SelectedText = str
        RaiseEvent InsertedDateTimeIntoNotes(str)
    End Sub

    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        Select Case e.Tool.Key
            Case "Spell Check"
                ' Add spell check
                AddSpellCheck()
                ' Modal makes Check block until the dialog closes, so m_SpellCancelled has already
                ' been set by SpellCheckFinished when it is tested below.
                m_SpellDialog.Modal = True
                m_SpellDialog.Check()
                If m_SpellCancelled Then
                    ShowMessageBox("Spell check cancelled", MsgBoxStyle.Exclamation, "OK")
                End If
            Case "Date/Time Stamp"
                InsertDateTimeIntoNotes()
        End Select
    End Sub

    Private Sub tbNotes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNotes.Enter

        ' Builds the spell objects on first focus. Later calls do nothing because m_Coupler is
        ' already set.
        AddSpellCheck()
        RaiseEvent Enter(sender, e)

    End Sub

    Private Sub tbNotes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNotes.Leave
        RaiseEvent Leave(sender, e)
    End Sub

    Private Sub tbNotes_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbNotes.MouseDown
        ' Make contorl focused when user clicks inside it because the ultratoolbar will
        ' remove focus from this control
        Me.Focus()
    End Sub

    Private Sub tbNotes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNotes.TextChanged
        RaiseEvent TextChanged(sender, e)
    End Sub
    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        MyBase.OnLeave(e)

    End Sub
#Region " Spell Check Notes "
    Private Sub AddSpellCheck()
        Try
            ' m_Coupler serves as the created flag. All three objects are created and linked in
            ' the same pass, and the dialog and the checker both target tbNotes. Any exception in
            ' this block is swallowed.
            If m_Coupler Is Nothing Then
                m_Coupler = New Keyoti.RapidSpell.RapidSpellAYTDialogCoupler
                m_SpellDialog = New Keyoti.RapidSpell.RapidSpellDialog
                m_Spell = New Keyoti.RapidSpell.RapidSpellAsYouType

                m_Coupler.RapidSpellAsYouType = m_Spell
                m_Coupler.RapidSpellDialog = m_SpellDialog

                m_Spell.TextComponent = tbNotes
                m_SpellDialog.TextBoxBaseToCheck = tbNotes

                ' Set RapidSpell preferences
                Dim oSysPrefs As New SystemPreferences
                ' Preferences are applied once, when the objects are first created.
                oSysPrefs.SetSpellPreferencesRS((m_SpellDialog), (m_Spell))
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub RemoveSpellCheck()
        ' Unlinks the coupler and detaches both objects from tbNotes before dropping the
        ' references.
        If Not m_Coupler Is Nothing Then
            m_Coupler.RapidSpellAsYouType = Nothing
            m_Coupler.RapidSpellDialog = Nothing
            m_Coupler = Nothing
            m_Spell.TextComponent = Nothing
            m_SpellDialog.TextBoxBaseToCheck = Nothing
            m_Spell = Nothing
            m_SpellDialog = Nothing
        End If
    End Sub

    Protected Overrides Sub OnHandleDestroyed(ByVal e As System.EventArgs)
        ' Releases the properties and the spell objects. m_Coupler becomes Nothing again, so a
        ' later AddSpellCheck would rebuild everything.
        m_Prop = Nothing
        RemoveSpellCheck()
        MyBase.OnHandleDestroyed(e)
    End Sub
    Private Sub m_SpellDialog_SpellCheckFinished(ByVal sender As Object, ByVal e As Keyoti.RapidSpell.Event.SpellCheckEventArgs) Handles m_SpellDialog.SpellCheckFinished
        ' Records the dialog's Cancelled flag so tb_ToolClick can report a cancelled check.
        m_SpellCancelled = e.Cancelled
    End Sub
#End Region

End Class

' Dialog for entering invoicing settings for a service agreement: free-text notes, a begin date
' and the number of invoice periods per year. The caller assigns Periods, Notes and
' BeginInvoicing, shows the form, then reads the same properties back along with Cancelled. Load
' reapplies Periods so the schedule combo shows the matching text, and OK turns that text back
' into a count. The toolbar inserts bracketed tokens into the notes at the caret or starts a spell
' check. SpellCheck reports a cancellation that the SpellCheckFinished handler records.
Imports Infragistics.Win.UltraWinToolbars

Friend Class frmServAgrInvFill
    ''' <summary>
    ''' Starts True, so any way of closing the form other than OK leaves Cancelled reporting True.
    ''' </summary>
    Dim m_bCancelled As Boolean = True
    Dim m_iPeriods As Integer = 1
    Dim m_Prop As ESCProperties
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
    End Sub
    Public Property Notes() As String
        Get
            Notes = txtNotes.Text
        End Get
        Set(ByVal Value As String)
            txtNotes.Text = Value
        End Set
    End Property
    Public Property Periods() As Integer
        Get
            Periods = m_iPeriods
        End Get
        Set(ByVal Value As Integer)
            ' The setter stores the count and then picks the combo text, so Periods = 4 shows
            ' "Every quarter". Counts other than 1, 2, 4 and 12 leave the combo text as it was.
            m_iPeriods = Value
            Select Case m_iPeriods
                Case 1
                    cbInvSchedule.Text = "Once a year"
                Case 2
                    cbInvSchedule.Text = "Twice a year"
                Case 4
                    cbInvSchedule.Text = "Every quarter"
                Case 12
                    cbInvSchedule.Text = "Every Month"
                Case 3
            End Select
        End Set
    End Property
    Public Property BeginInvoicing() As String
        Get
            Dim lDate As Date
            Try
                lDate = deBeginInv.Value
                ' Returns the date in the current culture's short format, or an empty string if
                ' reading or converting the editor value throws.
                BeginInvoicing = lDate.ToShortDateString

            Catch excep As Exception

                BeginInvoicing = ""

            End Try
        End Get
        Set(ByVal Value As String)
            Try
                ' Text that cannot be parsed is ignored, and the editor keeps its previous value.
                deBeginInv.Value = Date.Parse(Value)

            Catch excep As Exception

            End Try
        End Set
    End Property
    Public ReadOnly Property Cancelled() As Boolean
        Get
            Cancelled = m_bCancelled
        End Get
    End Property
    Public Sub DisableFillCodes()

        ' Hiding the toolbar removes both the token insertion and the spell-check button.
        tb.Visible = False

    End Sub
    Private Sub frmServAgrInvFill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs the Periods setter again so the combo shows the text for the count that was stored
        ' before the form loaded.
        Me.Periods = m_iPeriods
        Dim oPrefs As New SystemPreferences
        With oPrefs
            .SetSpellPreferencesRS(SpellDialog, Spell)
        End With
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim sType As String

        If deBeginInv.Value = Nothing Then
            ShowMessageBox("You must specify a date to begin invoicing", MsgBoxStyle.Critical, "Error")
            deBeginInv.Focus()

        Else

            sType = Me.cbInvSchedule.Text
            ' Only exact matches for the listed texts set a count. Any other text shows an error
            ' and leaves the dialog open.
            Select Case sType
                Case "Once a year"
                    m_iPeriods = 1
                Case "Twice a year"
                    m_iPeriods = 2
                Case "Every quarter"
                    m_iPeriods = 4
                Case "Every month"
                    m_iPeriods = 12
                Case Else
                    ShowMessageBox("You must specify a type of schedule", MsgBoxStyle.Critical, "Entry Error")
                    Me.cbInvSchedule.Focus()
                    Exit Sub
            End Select
            ' This is the only place the cancelled flag is cleared, so Cancelled is False only
            ' after a valid OK.
            m_bCancelled = False
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Public Sub SpellCheck()
        SpellDialog.Modal = True
        SpellDialog.Check()
        ' m_SpellCancelled is written by the SpellCheckFinished handler.
        If m_SpellCancelled = True Then
            modUtilsBase.ShowMessageBox("Spell check cancelled", MsgBoxStyle.Exclamation, "OK")
        End If
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        m_bCancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick

        ' Each token replaces the current selection in the notes, or is inserted at the caret if
        ' nothing is selected. The "Insert" key does nothing.
        Select Case e.Tool.Key
            Case "Insert"
            Case "Agreement Number"
                txtNotes.SelectedText = "[AGREEMENT]"
            Case "Location Address"
                txtNotes.SelectedText = "[LOCATION]"
            Case "Period Beginning"
                txtNotes.SelectedText = "[BEGIN_DATE]"
            Case "Period Ending"
                txtNotes.SelectedText = "[END_DATE]"
            Case "Spell Check"
                Me.SpellCheck()
        End Select

    End Sub
    Private m_SpellCancelled As Boolean = False

    Private Sub SpellDialog_SpellCheckFinished(ByVal sender As Object, ByVal e As Keyoti.RapidSpell.Event.SpellCheckEventArgs) Handles SpellDialog.SpellCheckFinished
        ' Keeps the checker's cancel state so SpellCheck can report it.
        m_SpellCancelled = e.Cancelled
    End Sub
End Class

Imports SolveTia

''' <summary>
''' Base form that restores its bounds on load, moves focus on Enter and switches tabs on Alt+1 to
''' Alt+9. KeyPreview is set so the form sees keys before the focused child control does.
''' </summary>
Public Class clsFormBase
    Inherits System.Windows.Forms.Form

#Region "Variables"

    Private m_TabControl As TabControl = Nothing 'set to tabcontrol if defined, otherwise null to tell keypreview code to ignore Alt-#
    Private m_DefaultControl As Control
    Private WithEvents m_ActivateTimer As Timer 'delay focus until post-activate

#End Region

    Public Event BeforeChangeTab(ByVal TabPage As TabPage, ByRef Cancel As Boolean)
    Public Event AfterChangeTab(ByVal TabPage As TabPage)

    Public Property DefaultControl()
        Get
            Return m_DefaultControl
        End Get
        Set(value)
            m_DefaultControl = value

            'focus doesn't work until shown, use timer to change
            m_ActivateTimer = New Timer
            With m_ActivateTimer
                .Interval = 200
                .Start()
            End With
        End Set
    End Property

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)
    End Sub
    Private Sub m_TimerOpen_Tick(sender As Object, e As System.EventArgs) Handles m_ActivateTimer.Tick
        m_ActivateTimer.Stop()
        ' Throws if DefaultControl was set to Nothing.
        m_DefaultControl.Focus()
    End Sub

    Public Sub New()
        MyBase.New()
        KeyPreview = True
    End Sub

    Public Sub SaveWindow()
        'save window state to registry
        Try
            'don't save running minimized
            If WindowState <> Windows.Forms.FormWindowState.Minimized Then

                Dim sWindow As String

                ' The format is state, X, Y, width and height, separated by tabs, for example
                ' "0\t100\t50\t800\t600". The registry value name comes from the caption, so forms
                ' with the same Text share one entry.
                sWindow = CInt(WindowState).ToString & vbTab & _
                          Location.X.ToString & vbTab & _
                          Location.Y.ToString & vbTab & _
                          Size.Width.ToString & vbTab & _
                          Size.Height.ToString

                'save to registry
                Dim regKey As Microsoft.Win32.RegistryKey
                ' If the key does not exist this returns Nothing, and the catch below discards the
                ' error, so nothing is saved.
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Contoso", True)
                regKey.SetValue(Text & " Window State", sWindow)
                regKey.Close()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub RestoreWindow()
        'restore window state from registry
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Contoso", False)
            Dim sWindow As String = CStr(regKey.GetValue(Text & " Window State", ""))
            regKey.Close()

            If sWindow.Length > 0 Then
                Dim items() As String
                ' The indexes match the field order written by SaveWindow. A short or non-numeric
                ' entry throws, and any bounds already applied stay as they are.
                items = sWindow.Split(vbTab)
                Left = CInt(items(1))
                Top = CInt(items(2))
                Width = CInt(items(3))
                Height = CInt(items(4))
                ' The state is applied after the bounds, so the bounds are set on the window in
                ' its normal state first.
                WindowState = CInt(items(0))
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Numbers the pages from 1 so the captions show their Alt shortcut. Each call adds another
    ''' prefix. Only the first nine pages can be reached.
    ''' </summary>
    Public Sub PrepareTabControlAlt(ByRef tc As TabControl)

        m_TabControl = tc

        Dim i As Integer = 1
        For Each tp As TabPage In m_TabControl.TabPages
            tp.Text = i.ToString & " " & tp.Text
            i += 1
        Next

    End Sub
    Protected Overrides Sub OnKeyDown(e As System.Windows.Forms.KeyEventArgs)

        'implement tab shortcut via alt (must call prepare function with tab control)
        If m_TabControl IsNot Nothing Then

            ' Key codes 49 to 57 are the top-row digits 1 to 9. Alt+1 maps to page index 0. A
            ' digit beyond the page count throws inside the Try and is ignored.
            If e.Alt And e.KeyCode >= 49 And e.KeyCode <= 57 Then
                Dim bCancel As Boolean = False
                Dim iPage As Integer = e.KeyCode - 49 'Asc("1")
                Try
                    ' A handler can set Cancel to True to keep the current tab.
                    RaiseEvent BeforeChangeTab(m_TabControl.TabPages.Item(iPage), bCancel)
                    If Not bCancel Then
                        m_TabControl.SelectedTab = m_TabControl.TabPages.Item(iPage)
                        RaiseEvent AfterChangeTab(m_TabControl.TabPages.Item(iPage))
                    End If
                Catch ex As Exception

                End Try
            End If

        End If

        MyBase.OnKeyDown(e)
    End Sub
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

        'capture 'enter' to move to next field
        If m.Msg = &H102 And m.WParam.ToInt32 = 13 Then
            Dim bProcess As Boolean = True 'true to advance field, false for true newline
            Dim ctl As Control = Me.ActiveControl
            If TypeOf ctl Is SplitContainer Then
                ctl = DirectCast(ctl, SplitContainer).ActiveControl 'it's possible for a splitcontainer to be the activecontrol
            End If

            If TypeOf ctl Is ctlAutoFillText Then
                Dim ctlA As ctlAutoFillText = DirectCast(ctl, ctlAutoFillText)
                If ctlA.GridObject Is Nothing Then
                    bProcess = False
                End If
            End If

            If TypeOf ctl Is TextBox Then
                Dim ctl2 As TextBox = DirectCast(ctl, TextBox)
                If ctl2.Multiline And ctl2.AcceptsReturn Then
                    bProcess = False
                    'allow return if text is highlighted (allow replace by key)
                    If ctl2.SelectionLength > 0 Then Return True
                End If
            End If
            If TypeOf ctl Is SpellCheckNotes Then
                Dim ctl2 As SpellCheckNotes = DirectCast(ctl, SpellCheckNotes)
                bProcess = False
                'allow return if text is highlighted (allow replace by key)
                If ctl2.SelectionLength > 0 Then Return True
            End If
            If TypeOf ctl Is Keyoti.RapidSpell.AYTTextBox Then
                Dim ctl2 As Keyoti.RapidSpell.AYTTextBox = DirectCast(ctl, Keyoti.RapidSpell.AYTTextBox)
                If ctl2.Multiline Then
                    bProcess = False
                    'allow return if text is highlighted (allow replace by key)
                    If ctl2.SelectionLength > 0 Then Return True
                End If
            End If
            If TypeOf ctl Is C1.Win.C1FlexGrid.C1FlexGrid Then
                ' The grid handles Enter itself.
                bProcess = False 'assume coder's code takes care of enter, don't capture the key
            End If
            If bProcess Then
                ' Moves forward in tab order, and the Enter is consumed.
                ProcessTabKey(True)
                Return True
            End If
        End If

        Return Me.ProcessKeyEventArgs(m)
    End Function

    Private Sub clsFormBase_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        RestoreWindow()
    End Sub
End Class

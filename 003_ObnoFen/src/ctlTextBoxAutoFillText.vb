''' <summary>
''' TextBox control with events to open a dropdown and to pass navigation keys in grid mode.
''' </summary>
Public Class ctlTextBoxAutoFillText
    Inherits System.Windows.Forms.TextBox

#Region "Events and Delegates Declarations"
    ''' <summary>
    ''' Raised with the box itself when the user asks for a dropdown: Alt+Down, Alt+F4, or Enter
    ''' outside grid mode.
    ''' </summary>
    Delegate Sub DropDownEventHandler(ByVal sender As System.Object)
    Public Event DropDown As DropDownEventHandler


    ''' <summary>
    ''' Passes a navigation key out of the box in grid mode so the host can move between cells.
    ''' </summary>
    Delegate Sub KeyPressActionEventHandler(ByVal e As System.Windows.Forms.Keys)
    Public Event KeyPressAction As KeyPressActionEventHandler

#End Region

#Region "Private Members"
    ''' <summary>
    ''' Grid mode decides which keys the box keeps for itself; it is off by default.
    ''' </summary>
    Private _GridBehavior As Boolean = False
#End Region

#Region "Public Properties"
    Public Property GridBehavior() As Boolean
        Get
            Return _GridBehavior
        End Get
        Set(ByVal value As Boolean)
            _GridBehavior = value
        End Set
    End Property
#End Region

#Region "Protected Methods"
    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Modifiers must be exactly Alt, so Alt+Shift+Down is not a dropdown request; Enter only
        ' opens the dropdown with grid mode off, because grid mode sends it to KeyPressAction
        ' instead.
        If (e.Modifiers = System.Windows.Forms.Keys.Alt And (e.KeyCode = System.Windows.Forms.Keys.Down Or e.KeyCode = System.Windows.Forms.Keys.F4)) _
            Or (e.KeyCode = System.Windows.Forms.Keys.Enter And Not _GridBehavior) Then
            e.Handled = True
            RaiseEvent DropDown(Me)
        Else
            If _GridBehavior = True Then
                Select Case e.KeyCode
                    ' In grid mode Escape is swallowed without raising any event.
                    Case Windows.Forms.Keys.Escape
                        e.Handled = True
                    Case Windows.Forms.Keys.Up, _
                         Windows.Forms.Keys.Down, _
                         Windows.Forms.Keys.Enter, _
                         Windows.Forms.Keys.PageUp, _
                         Windows.Forms.Keys.PageDown, _
                         Windows.Forms.Keys.Tab
                        RaiseEvent KeyPressAction(e.KeyCode)
                        e.Handled = True
                    Case Else
                        MyBase.OnKeyDown(e)
                End Select
            Else
                MyBase.OnKeyDown(e)
            End If
        End If
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If _GridBehavior = True Then
            ' The characters produced by Tab, Enter and Escape are marked handled so they never
            ' reach the text in grid mode.
            If e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Escape) Then
                e.Handled = True
            Else
                MyBase.OnKeyPress(e)
            End If
        Else
            MyBase.OnKeyPress(e)
        End If
    End Sub

    Protected Overrides Function IsInputKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If _GridBehavior = True Then
            ' Claiming Tab and Enter as input keys makes them arrive in OnKeyDown instead of being
            ' used by the form for focus moves or the default button.
            If keyData = Keys.Tab Or keyData = Keys.Enter Then
                Return True
            End If
        End If
        Return MyBase.IsInputKey(keyData)
    End Function

#End Region
End Class

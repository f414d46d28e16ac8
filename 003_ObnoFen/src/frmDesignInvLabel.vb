' Backs a modal dialog for editing an invoice label's text, alignment, frame style, thickness,
' font and colors. Alignment, style and thickness live only in their combo boxes, and the
' properties translate between combo text and enum or integer values. Font settings live in the
' member fields, which the font button round-trips through a font dialog. Callers set the
' properties, call ShowForm, and read them back when it returns True.
Imports SolveTia

Friend Class frmDesignInvLabel

    Implements IDesignInvLabel

    ' Member vars
    Private m_szFontName As String
    Private m_iFontSize As Integer
    Private m_bFontBold As Boolean
    Private m_bFontItalic As Boolean
    Private m_bFontUnderline As Boolean
    ''' <summary>
    ''' Holds a Win32 color value, which ColorTranslator.ToWin32 produces and FromWin32 reads in
    ''' cmdFont_Click.
    ''' </summary>
    Private m_lFontColor As Long

    Property LabelText() As String Implements IDesignInvLabel.LabelText
        Get
            LabelText = txtLabel.Text
        End Get
        Set(ByVal Value As String)
            txtLabel.Text = Value
        End Set
    End Property

    Property Align() As DesignInvAlign Implements IDesignInvLabel.Align
        Get
            Dim szAlign As String

            szAlign = cboAlign.Text

            ' The match is exact and case-sensitive. If the text is anything else, such as empty,
            ' none of the cases assigns Align, so the getter returns the enum's zero value.
            Select Case szAlign

                Case "Left"
                    Align = DesignInvAlign.DesignInvAlignLeft

                Case "Right"
                    Align = DesignInvAlign.DesignInvAlignRight

                Case "Center"
                    Align = DesignInvAlign.DesignInvAlignCenter

            End Select

        End Get
        Set(ByVal Value As DesignInvAlign)

            ' Enum values with no case here leave the combo text unchanged.
            Select Case Value
                Case DesignInvAlign.DesignInvAlignCenter
                    cboAlign.Text = "Center"

                Case DesignInvAlign.DesignInvAlignLeft
                    cboAlign.Text = "Left"

                Case DesignInvAlign.DesignInvAlignRight
                    cboAlign.Text = "Right"
            End Select

        End Set
    End Property

    Property Style() As DesignInvFrameStyle Implements IDesignInvLabel.Style
        Get
            Dim szStyle As String

            szStyle = cboStyle.Text

            ' As with Align, text that matches no case returns the enum's zero value.
            Select Case szStyle

                Case "None"
                    Style = DesignInvFrameStyle.DesignInvFrameNone

                Case "Rounded"
                    Style = DesignInvFrameStyle.DesignInvFrameRound

                Case "Square"
                    Style = DesignInvFrameStyle.DesignInvFrameSquare

            End Select
        End Get
        Set(ByVal Value As DesignInvFrameStyle)

            Select Case Value
                Case DesignInvFrameStyle.DesignInvFrameNone
                    cboStyle.Text = "None"

                Case DesignInvFrameStyle.DesignInvFrameRound
                    cboStyle.Text = "Rounded"

                Case DesignInvFrameStyle.DesignInvFrameSquare
                    cboStyle.Text = "Square"

            End Select
        End Set
    End Property

    Property Thickness() As Integer Implements IDesignInvLabel.Thickness
        Get
            ' Val parses only the leading numeric part, so "3 pt" gives 3 and an empty box gives
            ' 0. CInt then rounds halves to even, so "2.5" gives 2.
            Thickness = CInt(Val(cboThickness.Text))
        End Get
        Set(ByVal Value As Integer)
            cboThickness.Text = CStr(Value)
        End Set
    End Property

    Property FontName() As String Implements IDesignInvLabel.FontName
        Get
            FontName = m_szFontName
        End Get
        Set(ByVal Value As String)
            ' The label shows the current name, so setting it from outside stays consistent with
            ' what the font dialog displays.
            m_szFontName = Value
            lblFontName.Text = Value
        End Set
    End Property

    Property FontSize() As Integer Implements IDesignInvLabel.FontSize
        Get
            FontSize = m_iFontSize
        End Get
        Set(ByVal Value As Integer)
            ' Size, bold, italic, underline and color are only stored. They become visible only
            ' when cmdFont_Click builds the dialog's starting font from them.
            m_iFontSize = Value
        End Set
    End Property

    Property FontBold() As Boolean Implements IDesignInvLabel.FontBold
        Get
            FontBold = m_bFontBold
        End Get
        Set(ByVal Value As Boolean)
            m_bFontBold = Value
        End Set
    End Property

    Property FontItalic() As Boolean Implements IDesignInvLabel.FontItalic
        Get
            FontItalic = m_bFontItalic
        End Get
        Set(ByVal Value As Boolean)
            m_bFontItalic = Value
        End Set
    End Property

    Property FontUnderline() As Boolean Implements IDesignInvLabel.FontUnderline
        Get
            FontUnderline = m_bFontUnderline
        End Get
        Set(ByVal Value As Boolean)
            m_bFontUnderline = Value
        End Set
    End Property

    Property FontColor() As Integer Implements IDesignInvLabel.FontColor
        Get
            ' The Long field is narrowed back to Integer; values come from ToWin32 or this
            ' property's own setter, so they fit.
            FontColor = CInt(m_lFontColor)
        End Get
        Set(ByVal Value As Integer)
            m_lFontColor = Value
        End Set
    End Property

    Property FrameBackColor() As Integer Implements IDesignInvLabel.FrameBackColor
        Get
            ' Returns whatever color the color combo currently holds. The setter below is what
            ' fills it first.
            FrameBackColor = cboBackColor.Color
        End Get
        Set(ByVal Value As Integer)
            'need to call Fill method, otherwise color containers, by default,
            ' will show nothing
            cboBackColor.Fill()
            cboBackColor.Color = Value
        End Set
    End Property

    Property FrameForeColor() As Integer Implements IDesignInvLabel.FrameForeColor
        Get
            FrameForeColor = cboBorderColor.Color
        End Get
        Set(ByVal Value As Integer)
            'need to call Fill method, otherwise color containers, by default,
            ' will show nothing
            cboBorderColor.Fill()
            cboBorderColor.Color = Value
        End Set
    End Property

    Private Sub frmDesignInvLabel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting DialogResult is what ShowDialog returns to ShowForm. Close ends the modal loop.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont.Click
        Try
            With diagFont
                .ShowColor = True
                ' Seeds the dialog with the stored color and a font rebuilt from the fields, so it
                ' opens on the current settings.
                .Color = System.Drawing.ColorTranslator.FromWin32(CInt(m_lFontColor))
                .Font = modUtils.CreateFont(m_szFontName, m_iFontSize, m_bFontBold, m_bFontItalic, m_bFontUnderline, False)

                .ShowDialog()

                m_szFontName = .Font.Name
                ' The font size is truncated or rounded to a whole number by CInt. For example,
                ' 10.5 rounds to 10 and 11.5 to 12.
                m_iFontSize = CInt(.Font.Size)
                m_bFontBold = .Font.Bold
                m_bFontItalic = .Font.Italic
                m_bFontUnderline = .Font.Underline
                ' Stores the chosen color in the same Win32 form that FontColor returns.
                m_lFontColor = System.Drawing.ColorTranslator.ToWin32(.Color)

                lblFontName.Text = m_szFontName

                ' The font is disposed only after every value has been copied into the fields.
                .Font.Dispose()

            End With

        Catch ex As Exception

        End Try
    End Sub

    Function ShowForm() As Boolean Implements IDesignInvLabel.ShowForm
        ' Returns True only when btnOK closed the form. Cancel or closing the window any other way
        ' gives False.
        If Me.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ShowForm = True

        Else
            ShowForm = False

        End If
    End Function
End Class

' Dialog for editing an invoice body frame: its frame style, border thickness, back and border
' colors, line spacing, the can-grow flag and its font. Callers set the properties, call ShowForm,
' and read the properties back only when it returns True. Style, thickness, colors, spacing and
' CanGrow are read straight from the controls each time. The font settings live in private fields
' that only the font button changes, and lblFontName shows the current name. EnableCanGrow makes
' the can-grow checkbox visible.
Partial Friend Class frmDesignInvBody

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    ''' <summary>
    ''' The font fields are kept here rather than in controls; only the font dialog and the Font
    ''' properties change them.
    ''' </summary>
    Private m_szFontName As String
    Private m_iFontSize As Integer
    Private m_bFontBold As Boolean
    Private m_bFontItalic As Boolean
    Private m_bFontUnderline As Boolean
    ''' <summary>
    ''' Holds a Win32 color value, converted with ColorTranslator when passed to and from the font
    ''' dialog.
    ''' </summary>
    Private m_lFontColor As Long

    Public Sub EnableCanGrow()
        chkCanGrow.Visible = True
    End Sub
    Public Property Style() As modDesignInvoice.DesignInvFrameStyle
        Get
            Dim iStyle As modDesignInvoice.DesignInvFrameStyle
            Dim szStyle As String

            szStyle = cboStyle.Text
            ' Any text other than "None" or "Square" leaves iStyle at the enum's default value.
            Select Case szStyle
                Case "None"
                    iStyle = modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone
                Case "Square"
                    iStyle = modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare
            End Select
            Style = iStyle
        End Get
        Set(ByVal Value As modDesignInvoice.DesignInvFrameStyle)
            Select Case Value
                Case modDesignInvoice.DesignInvFrameStyle.DesignInvFrameNone
                    cboStyle.Text = "None"
                ' Round is shown as "Square", so reading Style back after setting Round yields
                ' Square.
                Case modDesignInvoice.DesignInvFrameStyle.DesignInvFrameSquare, modDesignInvoice.DesignInvFrameStyle.DesignInvFrameRound
                    cboStyle.Text = "Square"
            End Select
        End Set
    End Property
    Public Property Thickness() As Integer
        Get
            ' Val reads the leading number, so "2 pt" gives 2 and non-numeric text gives 0.
            Thickness = CInt(Val(cboThickness.Text))
        End Get
        Set(ByVal Value As Integer)
            cboThickness.Text = Value.ToString
        End Set
    End Property
    Public Property CanGrow() As Boolean
        Get
            CanGrow = chkCanGrow.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkCanGrow.Checked = Value
        End Set
    End Property
    Public Property FontName() As String
        Get
            FontName = m_szFontName
        End Get
        Set(ByVal Value As String)
            m_szFontName = Value
            lblFontName.Text = Value
        End Set
    End Property
    Public Property FontSize() As Integer
        Get
            FontSize = m_iFontSize
        End Get
        Set(ByVal Value As Integer)
            m_iFontSize = Value
        End Set
    End Property
    Public Property FontBold() As Boolean
        Get
            FontBold = m_bFontBold
        End Get
        Set(ByVal Value As Boolean)
            m_bFontBold = Value
        End Set
    End Property
    Public Property FontItalic() As Boolean
        Get
            FontItalic = m_bFontItalic
        End Get
        Set(ByVal Value As Boolean)
            m_bFontItalic = Value
        End Set
    End Property
    Public Property FontUnderline() As Boolean
        Get
            FontUnderline = m_bFontUnderline
        End Get
        Set(ByVal Value As Boolean)
            m_bFontUnderline = Value
        End Set
    End Property
    Public Property FontColor() As Integer
        Get
            FontColor = CInt(m_lFontColor)
        End Get
        Set(ByVal Value As Integer)
            m_lFontColor = Value
        End Set
    End Property

    Public Property FrameBackColor() As Integer
        Get
            FrameBackColor = cboBackColor.Color
        End Get
        Set(ByVal Value As Integer)
            ' Fill is called on the color combo before each color is assigned; the back and border
            ' colors are set the same way.
            cboBackColor.Fill()
            cboBackColor.Color = Value
        End Set
    End Property
    Public Property FrameForeColor() As Integer
        Get
            FrameForeColor = cboBorderColor.Color
        End Get
        Set(ByVal Value As Integer)
            cboBorderColor.Fill()
            cboBorderColor.Color = Value
        End Set
    End Property
    Public Property LineSpacing() As Integer
        Get
            ' Spacing is exposed in hundredths: a control value of 1.5 reads as 150, and setting
            ' 150 stores 150 / 100 = 1.5.
            LineSpacing = CInt(tbSpacing.Value * 100)
        End Get
        Set(ByVal Value As Integer)
            tbSpacing.Value = Value / 100
        End Set
    End Property
    Private Sub frmDesignInvBody_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub cmdFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFont.Click
        Dim dlgFont As System.Windows.Forms.FontDialog
        Try
            dlgFont = Me.diagFont
            dlgFont.ShowColor = True
            dlgFont.Color = System.Drawing.ColorTranslator.FromWin32(CInt(m_lFontColor))
            ' Presets the dialog with the current font fields, so reopening it shows the last
            ' choice.
            dlgFont.Font = CType(modUtils.CreateFont(Me.m_szFontName, Me.m_iFontSize, Me.m_bFontBold, Me.m_bFontItalic, Me.m_bFontUnderline, False), System.Drawing.Font)
            ' The ShowDialog result is not checked; on Cancel the dialog still holds the preset
            ' font and color, so the fields below are refilled with those values.
            dlgFont.ShowDialog()
            Me.m_szFontName = dlgFont.Font.Name
            ' CInt rounds fractional sizes to the nearest integer, with halves going to the even
            ' number: 10.5 becomes 10 and 11.5 becomes 12.
            Me.m_iFontSize = CInt(dlgFont.Font.Size)
            Me.m_bFontBold = dlgFont.Font.Bold
            Me.m_bFontItalic = dlgFont.Font.Italic
            Me.m_bFontUnderline = dlgFont.Font.Underline
            Me.m_lFontColor = System.Drawing.ColorTranslator.ToWin32(dlgFont.Color)
            Me.lblFontName.Text = Me.m_szFontName
            ' The dialog's font is disposed only after all its values have been copied into the
            ' fields.
            dlgFont.Font.Dispose()
            dlgFont = Nothing
        Catch exc As Exception

        End Try
    End Sub
    Public Function ShowForm() As Boolean
        ' Only btnOK sets DialogResult to OK; closing the form any other way makes this return
        ' False.
        If Me.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ShowForm = True
        Else
            ShowForm = False
        End If
    End Function
End Class

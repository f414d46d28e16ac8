' Dialog that edits the layout of one designed field: alignment, frame style and thickness, frame
' colors, font, whether it can grow, and text spacing. Callers set the properties, call ShowForm,
' and read the properties back if it returns True. Most values live directly in the controls. The
' font settings live in private fields that only the font button's dialog changes, and FontName is
' also shown in a label.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms

Friend Class frmDesignInvField
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Font state kept apart from the controls; cmdFont_Click seeds the font dialog from these
	''' fields and copies its result back into them.
	''' </summary>
	Private m_szFontName As String
	Private m_iFontSize As Integer
	Private m_bFontBold As Boolean
	Private m_bFontItalic As Boolean
	Private m_bFontUnderline As Boolean
	Private m_lFontColor As Long
		
    ''' <summary>
    ''' Backs AllowTextSpacing; its setter also shows or hides the spacing label and box.
    ''' </summary>
    Dim m_AllowTextSpacing As Boolean = False

	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
	End Sub
	
	''' <summary>
	''' CanGrow reads and writes chkCanGrow.Checked whether or not this has made the checkbox
	''' visible.
	''' </summary>
	Sub EnableCanGrow()
		chkCanGrow.Visible = True
	End Sub
	
	Public Property AllowTextSpacing() As Boolean
		Get
			Return m_AllowTextSpacing
		End Get
		Set(ByVal Value As Boolean)
			m_AllowTextSpacing = Value
			lbTextSpacing.Visible = Value
			tbTextSpacing.Visible = Value
		End Set
	End Property
	
	Public Property Align() As DesignInvAlign
		Get
            ' If the combo text matches none of the three strings, no case assigns the result and
            ' the enum's default value 0 is returned.
            Select Case cboAlign.Text
                Case "Left"
                    Align = DesignInvAlign.DesignInvAlignLeft
                Case "Right"
                    Align = DesignInvAlign.DesignInvAlignRight
                Case "Center"
                    Align = DesignInvAlign.DesignInvAlignCenter
            End Select
        End Get
		Set(ByVal Value As DesignInvAlign)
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
	
	Public Property Style() As DesignInvFrameStyle
		Get
            Select Case cboStyle.Text
                Case "None"
                    Style = DesignInvFrameStyle.DesignInvFrameNone
                Case "Square"
                    Style = DesignInvFrameStyle.DesignInvFrameSquare
            End Select
        End Get
		Set(ByVal Value As DesignInvFrameStyle)
			' Round frames are shown as "Square", so setting DesignInvFrameRound and reading Style
			' back gives DesignInvFrameSquare.
			Select Case Value
				Case DesignInvFrameStyle.DesignInvFrameNone
					cboStyle.Text = "None"
				Case DesignInvFrameStyle.DesignInvFrameSquare, DesignInvFrameStyle.DesignInvFrameRound
					cboStyle.Text = "Square"
            End Select
        End Set
	End Property
	
	Public Property Thickness() As Integer
		Get
			' Val reads leading digits, so "3 pt" gives 3 and text with no leading number gives 0;
			' the Double is then converted to Integer because Option Strict is off.
			Thickness = Val(cboThickness.Text)
		End Get
		Set(ByVal Value As Integer)
			cboThickness.Text = Value.ToString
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
	
	Public Property CanGrow() As Boolean
		Get
			CanGrow = chkCanGrow.Checked
		End Get
		Set(ByVal Value As Boolean)
			chkCanGrow.Checked = Value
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
			FontColor = m_lFontColor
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
	
	Private Sub frmDesignInvField_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
	End Sub
	
	
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub cmdFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFont.Click
		' Any exception is swallowed; fields already assigned before the failing statement keep
		' their new values.
		Try
			With diagFont
				.ShowColor = True
					' The stored color is a Win32 integer, converted to a Color for the dialog
					' here and back with ToWin32 afterwards.
					.Color = Drawing.ColorTranslator.FromWin32(m_lFontColor)
					.Font = CreateFont(m_szFontName, m_iFontSize, m_bFontBold, m_bFontItalic, m_bFontUnderline, False)
					' The dialog's result is not checked; the fields are read back from .Font and
					' .Color either way.
					.ShowDialog()
					m_szFontName = .Font.Name
					' Font.Size is a Single converted to Integer, so 10.5 points is stored as 10.
					m_iFontSize = .Font.Size
					m_bFontBold = .Font.Bold
					m_bFontItalic = .Font.Italic
					m_bFontUnderline = .Font.Underline
					m_lFontColor = Drawing.ColorTranslator.ToWin32(.Color)
					lblFontName.Text = m_szFontName
					.Font.Dispose()
				End With
		Catch excep As Exception
			'ignore
		End Try
	End Sub
	
	Public Function ShowForm() As Boolean
		' Only btnOK sets DialogResult.OK, so Cancel or closing the window makes this return
		' False.
		If ShowDialog = System.Windows.Forms.DialogResult.OK Then
			ShowForm = True
		Else
			ShowForm = False
		End If
	End Function

	Public Property TextSpacing() As Double
		Get
			' Read and written whether or not AllowTextSpacing has shown the spacing controls.
			TextSpacing = tbTextSpacing.Value
		End Get
		Set(ByVal Value As Double)
			tbTextSpacing.Value = Value
		End Set
	End Property
End Class

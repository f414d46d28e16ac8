Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class frmPicturesProperties
	Inherits System.Windows.Forms.Form
	
	Dim m_SysPath As String = ""
	Public Property SysPath() As String
		Get
			SysPath = m_SysPath
		End Get
		Set(ByVal Value As String)
			m_SysPath = Value
		End Set
	End Property
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' Cancel writes no settings.
		Me.Close()
		
	End Sub
	
	Private Sub cmdImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImport.Click
		
		Dim iPosition As Short
		Dim iSizeOpt As Short
		
		' Full Size is stored as 0, anything else as 1.
		If _OptionSize_0.Checked = True Then
			iSizeOpt = 0
		Else
			iSizeOpt = 1
		End If
		'due to the Textcontrol update, we no longer need the images to be right next to the text so we will
		'maintain the position for all images as far as size object and the user will be able to move the images around.
		
		SaveSetting("COASTAL", "Options", "Image Position", CStr(iPosition))
		
		' These keys must match the names Load reads.
		SaveSetting("COASTAL", "Options", "Image Size Option", CStr(iSizeOpt))
		
		SaveSetting("COASTAL", "Options", "Image Size", PicWidth.Text)
		SaveSetting("COASTAL", "Options", "Image Size Combo", PicWidthComb.Text)
		
        'Based on user's preference of how detailed the thumbnail window to display,
        'save that preference into the registry and the next time the thumbnail window shows,
        'it will display with that selection from the user.
        Call SaveSetting("COASTAL", "Options", "Thumbview", CStr(optThumbs.Checked))
		' Each item maps to the number stored under Thumbnail Size, 50, 70, 90 or 120. Load maps
		' the same numbers back, so both lists must change together. With no item selected nothing
		' is written and the previous value stays.
		Select Case cboThumbsize.Text
			
			Case "Small"
                Call SaveSetting("COASTAL", "Options", "Thumbnail Size", CStr(50))
			Case "Medium"
                Call SaveSetting("COASTAL", "Options", "Thumbnail Size", CStr(70))
			Case "Large"
                Call SaveSetting("COASTAL", "Options", "Thumbnail Size", CStr(90))
			Case "Huge"
                Call SaveSetting("COASTAL", "Options", "Thumbnail Size", CStr(120))
		End Select
		
        Me.Close()
		
	End Sub
	
	Private Sub frmPicturesProperties_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim position As Short
		Dim iSizeOpt As Short
		Dim iThumbSize As String
        Dim bThumbview As Boolean

		position = CShort(GetSetting("COASTAL", "Options", "Image Position", CStr(2)))
		' A non-numeric stored value makes CShort throw. Values other than 0 and 1 leave Width
		' checked, as set in the designer.
		iSizeOpt = CShort(GetSetting("COASTAL", "Options", "Image Size Option", CStr(1)))
		PicWidth.Text = Format(Val(GetSetting("COASTAL", "Options", "Image Size", CStr(2))), "0.00")
		PicWidthComb.Text = Format(Val(GetSetting("COASTAL", "Options", "Image Size Combo", CStr(2))), "0.00")
        'Retrieve from the registry the info to set on the default radio buttons so when the user
        'open the Option to set the preference for the thumbnail view/list, it is set with the previous prefence.

        bThumbview = CBool(GetSetting("COASTAL", "Options", "Thumbview", CStr(True)))
        ' The setting holds CStr of a Boolean, "True" or "False", which CBool reads back.
        If bThumbview = True Then
            optThumbs.Checked = True
        Else
            optFile.Checked = True
        End If

        ' A stored value other than 50, 70, 90 or 120 leaves the combo with no selection.
        iThumbSize = GetSetting("COASTAL", "Options", "Thumbnail Size", CStr(70))
		
		'logic to set the combo box for requested thumbnail size...they can select
		'four different sizes to display the thumbnails.
		If iThumbSize = CStr(50) Then
			cboThumbsize.Text = "Small"
		ElseIf iThumbSize = CStr(70) Then 
			cboThumbsize.Text = "Medium"
		ElseIf iThumbSize = CStr(90) Then 
			cboThumbsize.Text = "Large"
		ElseIf iThumbSize = CStr(120) Then 
			cboThumbsize.Text = "Huge"
		End If
		
		Select Case iSizeOpt
			Case 0
				_OptionSize_0.Checked = True
			Case 1
				_OptionSize_1.Checked = True
		End Select
	End Sub
	
	Private Sub PicWidth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PicWidth.Enter
		
		'----highlights the text
		With PicWidth
			' Selecting all lets typing replace the value instead of adding to it.
			.SelectionStart = 0
			.SelectionLength = Len(PicWidth.Text)
		End With
		
	End Sub
	
	
	Private Sub PicWidth_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PicWidth.Leave
		
		
		'Makes sure that window isn't too large (If it is, the image will not all display).
		If Val(PicWidth.Text) > 8 Then PicWidth.Text = "8.00"
		' Val reads only the leading number, so "3.5 in" becomes 3.50 and unreadable text becomes
		' 0.00. Values above 8 are capped at 8.00 first.
		PicWidth.Text = Format(Val(PicWidth.Text), "0.00")
		
	End Sub
	
	
	Private Sub PicWidthComb_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PicWidthComb.Enter
		
		'----highlights the text
		With PicWidthComb
			.SelectionStart = 0
			.SelectionLength = Len(PicWidthComb.Text)
		End With
		
	End Sub
	
	Private Sub PicWidthComb_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PicWidthComb.Leave
		
		
		'Makes sure that window isn't too large (If it is, the image will not all display).
		If Val(PicWidthComb.Text) > 8 Then PicWidthComb.Text = "8.00"
		' Same rule as PicWidth: cap at 8, then two decimals.
		PicWidthComb.Text = Format(Val(PicWidthComb.Text), "0.00")
		
	End Sub
End Class

' Provides a modal invoice layout designer: a page-sized drawing surface with inch rulers and
' scroll bars, a tree grid of designer fields with visibility checkboxes, a toolbar and a context
' menu, all acting on the one clsDesignInvoice held in m_objDesign. The ParentObj setter must run
' before the form loads, because it stores that object and fills the field tree, and Load reads
' the object. Most actions follow one pattern: pick an item by setting Selected, call a method on
' the design object, then call RedrawForm. The mouse handlers share m_objDragAction to carry a
' drag from MouseDown through MouseMove to MouseUp, and they divide screen pixels by the DPI
' captured at load to get hundredths of an inch. ShowDesigner returns True only when the Save tool
' closed the form.
Imports C1.Win.C1FlexGrid

Friend Class frmDesignInvoiceNew
    Implements IDesignInvoiceNew
    ''' <summary>
    ''' Set only through ParentObj. Every handler uses it without a null check, so it must be
    ''' assigned before the form loads or receives input.
    ''' </summary>
    Private m_objDesign As clsDesignInvoice = Nothing
    ''' <summary>
    ''' Holds the HotSpotDragType of the drag in progress, boxed as Object. HSDNone means no mouse
    ''' drag is active, and MouseUp puts it back to that value.
    ''' </summary>
    Private m_objDragAction As Object
    ''' <summary>
    ''' Becomes True only at the end of Load, so fgFields_AfterEdit ignores any edit raised before
    ''' then.
    ''' </summary>
    Private m_bInitialized As Boolean = False
    ''' <summary>
    ''' Screen DPI is read once at load. It sizes the page and turns mouse pixels into inches.
    ''' </summary>
    Private m_iDPIX As Int32
    Private m_iDPIY As Int32
    ''' <summary>
    ''' Tracks the deepest tree level passed to AddNode. Only levels 0 and 1 are used here, so it
    ''' never goes above 1.
    ''' </summary>
    Private m_iMaxDepth As Int32 = 0
    ''' <summary>
    ''' One tree branch: nd is the group name shown in bold, and Fields keeps its items in the order
    ''' they were met.
    ''' </summary>
    Private Class Group
        Public nd As String = ""
        Public Fields As New Generic.List(Of Field)
    End Class
    ''' <summary>
    ''' A leaf row: the field name and whether its checkbox starts ticked.
    ''' </summary>
    Private Class Field
        Public Name As String = ""
        Public Visible As Boolean
        Public Sub New(ByVal szName As String, ByVal szVisible As Boolean)
            Name = szName
            Visible = szVisible
        End Sub
    End Class
    ''' <summary>
    ''' Set must come before the form is shown. DirectCast throws if the value is not a
    ''' clsDesignInvoice. The Options tool is hidden when the design has no options, so the Options
    ''' case in TB_ToolClick can only be reached when there is at least one.
    ''' </summary>
    Property ParentObj() As Object Implements IDesignInvoiceNew.ParentObj
        Get
            Return m_objDesign
        End Get
        Set(ByVal value As Object)
            m_objDesign = DirectCast(value, clsDesignInvoice)
            FillFieldList()
            If m_objDesign.OptionsCount = 0 Then
                TB.Tools("Options").SharedProps.Visible = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' Resets fgFields to one tree column with only the fixed header row. Calling it again
    ''' therefore clears the previous tree before FillFieldList adds rows. Level 0 rows use the bold
    ''' Node style added here.
    ''' </summary>
    Private Sub InitializeGridSettings()
        With fgFields
            .Cols.Fixed = 0
            .Cols.Count = 1
            .Rows.Fixed = 1
            .Rows.Count = 1
            .ExtendLastCol = True
            ' just ensure left alignment
            .Styles.Normal.TextAlign = TextAlignEnum.LeftCenter
            .Styles.Normal.Border.Style = BorderStyleEnum.None
            .Tree.Column = 0
            .Tree.Style = TreeStyleFlags.SimpleLeaf
            .Tree.LineColor = System.Drawing.Color.DarkBlue
            .Item(0, 0) = "Designer Fields"
            With .Styles.Add("Node")
                .Font = New Font(Font, FontStyle.Bold)
            End With
        End With
    End Sub
    ''' <summary>
    ''' Appends a node at the end of the grid at iLevel and returns its row index. Level 0 is a
    ''' group heading: bold, not editable and without a checkbox. Any deeper level gets a checkbox
    ''' ticked from bChecked, which AfterEdit reads later. For example, on a grid holding only the
    ''' header (Rows.Count 1), the first node lands in row 1 and 1 is returned.
    ''' </summary>
    Private Function AddNode(ByVal szText As String, ByVal iLevel As Int32, ByVal bChecked As Boolean) As Int32
        With fgFields
            Dim nd As Node = .Rows.InsertNode(.Rows.Count, iLevel)
            nd.Data = szText
            If iLevel = 0 Then
                .Rows(.Rows.Count - 1).Style = .Styles("Node")
                .Rows(.Rows.Count - 1).AllowEditing = False
            Else
                .SetCellCheck(.Rows.Count - 1, 0, CType(IIf(bChecked, CheckEnum.Checked, CheckEnum.Unchecked), CheckEnum))
            End If
            If iLevel > m_iMaxDepth Then m_iMaxDepth = iLevel
            Return fgFields.Rows.Count - 1
        End With
    End Function
    ''' <summary>
    ''' Collapses every node. The loop starts at 1 because row 0 is the fixed header and has no
    ''' node.
    ''' </summary>
    Private Sub CloseNodes()
        With fgFields
            For I As Int32 = 1 To .Rows.Count - 1
                .Rows(I).Node.Expanded = False
            Next
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the field tree from the design items in two passes. The first pass groups
    ''' qualifying items by their Group string, and the second writes the group and field rows. An
    ''' item qualifies only if it is a field or the body, is not Duplicated, and has a non-empty
    ''' Group. Groups appear in the order their first item is met: items in groups A, B, A give
    ''' branch A with two fields, then B. szM records the current stage, so the error box says where
    ''' the build failed.
    ''' </summary>
    Private Sub FillFieldList()
        Dim szM As String = ""
        Try
            Dim Groups As New Generic.List(Of Group)
            szM = "Building List"
            For I As Int32 = 0 To m_objDesign.ItemCount - 1
                szM = "Building List - Selecting"
                ' The design object exposes one item at a time. Setting Selected makes Duplicated,
                ' Group, ObjType, FieldName and Visible read that item.
                m_objDesign.Selected = CShort(I)
                If Not m_objDesign.Duplicated And m_objDesign.Group.Length > 0 And _
                    (m_objDesign.ObjType = DesignInvoiceObjType.DesignInvObjField Or m_objDesign.ObjType = DesignInvoiceObjType.DesignInvObjBody) Then
                    szM = "Building List - Finding Group"
                    Dim objG As Group = Nothing
                    ' Groups are found by a linear search on the name, so each item costs up to
                    ' one comparison per existing group.
                    For Each objLG As Group In Groups
                        If objLG.nd = m_objDesign.Group Then
                            objG = objLG
                            Exit For
                        End If
                    Next
                    If objG Is Nothing Then
                        szM = "Building List - Creating Group"
                        objG = New Group()
                        objG.nd = m_objDesign.Group
                        Groups.Add(objG)
                    End If
                    szM = "Building List - Adding Field"
                    objG.Fields.Add(New Field(m_objDesign.FieldName, m_objDesign.Visible))
                End If
            Next
            szM = "Initializing Grid"
            InitializeGridSettings()
            szM = "Filling Grid"
            For Each obj As Group In Groups
                szM = "Filling Grid - Adding Group"
                AddNode(obj.nd, 0, False)
                szM = "Filling Grid - Adding Fields"
                For Each objF As Field In obj.Fields
                    szM = "Filling Grid - Adding Node"
                    AddNode(objF.Name, 1, objF.Visible)
                Next
            Next
            szM = "Collapsing Nodes"
            CloseNodes()
        Catch ex As Exception
            ShowMessageBox(ex.Message & " Area:" & szM, MsgBoxStyle.Critical, "Error loading fields")
        End Try
        ' This runs after the Try, so the selection is cleared even when the build failed partway.
        ' The loop otherwise leaves the last item selected.
        m_objDesign.Selected = -1
    End Sub

    ''' <summary>
    ''' Arrow keys nudge the selected item. Without Ctrl they move the object (AdjustObject); with
    ''' Ctrl they adjust its border (AdjustBorder). Each nudge is followed by a redraw, and other
    ''' keys do nothing. Handling KeyUp gives one step per key release.
    ''' </summary>
    Private Sub frmDesignInvoiceNew_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If Not e.Control Then
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Left ' = &H25
                    m_objDesign.Adjust(clsDesignInvoice.AdjustDirection.AdjustLeft, clsDesignInvoice.AdjustMode.AdjustObject)
                    RedrawForm()
                Case System.Windows.Forms.Keys.Right ' = &H27
                    m_objDesign.Adjust(clsDesignInvoice.AdjustDirection.AdjustRight, clsDesignInvoice.AdjustMode.AdjustObject)
                    RedrawForm()
                Case System.Windows.Forms.Keys.Up ' = &H26
                    m_objDesign.Adjust(clsDesignInvoice.AdjustDirection.AdjustUp, clsDesignInvoice.AdjustMode.AdjustObject)
                    RedrawForm()
                Case System.Windows.Forms.Keys.Down ' = &H28
                    m_objDesign.Adjust(clsDesignInvoice.AdjustDirection.AdjustDown, clsDesignInvoice.AdjustMode.AdjustObject)
                    RedrawForm()
            End Select
        Else
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Left ' = &H25
                    m_objDesign.Adjust(clsDesignInvoice.AdjustDirection.AdjustLeft, clsDesignInvoice.AdjustMode.AdjustBorder)
                    RedrawForm()
                Case System.Windows.Forms.Keys.Right ' = &H27
                    m_objDesign.Adjust(clsDesignInvoice.AdjustDirection.AdjustRight, clsDesignInvoice.AdjustMode.AdjustBorder)
                    RedrawForm()
                Case System.Windows.Forms.Keys.Up ' = &H26
                    m_objDesign.Adjust(clsDesignInvoice.AdjustDirection.AdjustUp, clsDesignInvoice.AdjustMode.AdjustBorder)
                    RedrawForm()
                Case System.Windows.Forms.Keys.Down ' = &H28
                    m_objDesign.Adjust(clsDesignInvoice.AdjustDirection.AdjustDown, clsDesignInvoice.AdjustMode.AdjustBorder)
                    RedrawForm()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. DPI must be read before SizeForm uses it, SizeForm must fix the page
    ''' size before SetScroll measures it, and SetDesignSize receives the final pixel size.
    ''' Cancelled starts True, so any close other than Save reports a cancel.
    ''' </summary>
    Private Sub frmDesignInvoice_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Places tbFocus just above its container's top edge, where it is out of sight but can
        ' still take focus. MouseUp moves focus there after each click on the page.
        Me.tbFocus.Top = -Me.tbFocus.Height
        m_objDesign.Cancelled = True
        m_objDragAction = HotSpotDragType.HSDNone
        Dim g As System.Drawing.Graphics = Me.CreateGraphics
        m_iDPIX = CInt(g.DpiX)
        m_iDPIY = CInt(g.DpiY)
        g.Dispose()
        g = Nothing
        SizeForm()
        SetScroll()
        m_objDesign.SetDesignSize(picDraw.Width, picDraw.Height)
        m_bInitialized = True
    End Sub
    ''' <summary>
    ''' Makes the form nearly fill the primary screen and sizes the page and rulers to 8.5 by 11
    ''' inches in pixels. At 96 DPI the page is 816 by 1056.
    ''' </summary>
    Sub SizeForm()
        Me.Width = Screen.PrimaryScreen.Bounds.Width - 40
        Me.Height = Screen.PrimaryScreen.Bounds.Height - 50
        picVertInches.Height = 11 * m_iDPIY
        picHorzInches.Width = CInt(8.5 * m_iDPIX)
        picDraw.Height = picVertInches.Height
        picDraw.Width = picHorzInches.Width
        Me.CenterToScreen()
    End Sub
    ''' <summary>
    ''' Sets both scroll bars so that Value runs from 0 to the page overflow. With a 600 pixel frame
    ''' and a 1056 pixel page, Maximum first becomes 1056 - 600 + LargeChange - 1. Adding 600 -
    ''' LargeChange then gives 1055, and LargeChange becomes 600. The highest reachable Value is
    ''' Maximum - LargeChange + 1, which is 456, the hidden height. When the page fits, Maximum =
    ''' LargeChange - 1 keeps Value at 0.
    ''' </summary>
    Sub SetScroll()
        Dim intVisible As Short
        Dim intAreaHeight, intAreaWidth As Int32
        Dim rectClient As System.Drawing.Rectangle
        rectClient = Me.frameDrawWin.ClientRectangle
        intAreaHeight = rectClient.Bottom - rectClient.Top
        intAreaWidth = rectClient.Right - rectClient.Left
        rectClient = Me.picDraw.ClientRectangle
        With vscDrawWin
            .Minimum = 0
            If (rectClient.Bottom - rectClient.Top - intAreaHeight) > 0 Then
                .Maximum = rectClient.Bottom - rectClient.Top - intAreaHeight + .LargeChange - 1
                .SmallChange = 10
                intVisible = CShort(intAreaHeight)
                .Maximum = .Maximum + intVisible - .LargeChange
                .LargeChange = intVisible
            Else
                .Maximum = 0 + .LargeChange - 1
            End If
        End With
        With hscDrawWin
            .Minimum = 0
            If (rectClient.Right - rectClient.Left - intAreaWidth) > 0 Then
                .Maximum = rectClient.Right - rectClient.Left - intAreaWidth + .LargeChange - 1
                .SmallChange = 10
                intVisible = CShort(intAreaWidth)
                .Maximum = .Maximum + intVisible - .LargeChange
                .LargeChange = intVisible
            Else
                .Maximum = 0 + .LargeChange - 1
            End If
        End With
    End Sub
    ''' <summary>
    ''' Scroll ranges depend on the frame size, so they are recalculated on every resize.
    ''' </summary>
    Private Sub frmDesignInvoice_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Call SetScroll()
    End Sub
    ''' <summary>
    ''' Scrolls horizontally by shifting the ruler and the page left by the scroll value. The page
    ''' keeps the vertical offset set by the other scroll bar, and the Size lines reassign the
    ''' existing client size.
    ''' </summary>
    Private Sub HorzScrollChange(ByVal newScrollValue As Int32)
        Dim rectClient As System.Drawing.Rectangle

        rectClient = picHorzInches.ClientRectangle
        picHorzInches.Location = New System.Drawing.Point(0 - newScrollValue, rectClient.Top)
        picHorzInches.Size = New System.Drawing.Size(rectClient.Right - rectClient.Left, rectClient.Bottom - rectClient.Top)
        rectClient = picDraw.ClientRectangle
        picDraw.Location = New System.Drawing.Point(0 - newScrollValue, 0 - vscDrawWin.Value)
        picDraw.Size = New System.Drawing.Size(rectClient.Right - rectClient.Left, rectClient.Bottom - rectClient.Top)
    End Sub

    ''' <summary>
    ''' Applies a checkbox change to the matching design item. The row's node data holds the field
    ''' name, which FieldByName maps to an item index, or to -1 when no item has that name. After
    ''' Visible is set, the name is looked up again and selected, or the selection is cleared if the
    ''' name no longer resolves. RedrawForm runs even after an error.
    ''' </summary>
    Private Sub fgFields_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgFields.AfterEdit
        Try
            If Not m_bInitialized Then Exit Sub
            With fgFields
                ' Row 0 is the header, and -1 means there is no current row.
                If .Row <= 0 Then Exit Sub
                Dim szName As String = CStr(.Rows(.Row).Node.Data)
                If String.IsNullOrEmpty(szName) Then Exit Sub
                Dim [iF] As Int32 = m_objDesign.FieldByName(szName)
                If [iF] = -1 Then Exit Sub
                With m_objDesign
                    .Selected = CShort([iF])
                    .Visible = CType(IIf(fgFields.GetCellCheck(fgFields.Row, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked, True, False), Boolean)
                End With
                [iF] = m_objDesign.FieldByName(szName)
                If [iF] <> -1 Then
                    m_objDesign.Selected = CShort([iF])
                Else
                    m_objDesign.Selected = -1
                End If
            End With
        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error toggling field state")
        End Try
        RedrawForm()
    End Sub

    ''' <summary>
    ''' Opening this menu runs the same action as clicking it. The other menu Popup handlers below
    ''' do the same.
    ''' </summary>
    Public Sub mnuDelete_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelete.Popup
        mnuDelete_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' The body item can only be hidden. Any other selected item is removed, and the tree is
    ''' rebuilt because the removed item may have been one of its fields.
    ''' </summary>
    Public Sub mnuDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelete.Click
        If m_objDesign.ObjType = DesignInvoiceObjType.DesignInvObjBody Then
            ShowMessageBox("You may not delete the body of the form.  Try making it invisible instead.", MsgBoxStyle.Information, "OK")
        Else
            m_objDesign.RemoveSelected()
            FillFieldList()
        End If
        Call RedrawForm()
    End Sub
    Public Sub mnuOrderColumns_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOrderColumns.Popup
        mnuOrderColumns_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuOrderColumns_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOrderColumns.Click
        m_objDesign.SetColumnOrder()
        Call RedrawForm()
    End Sub
    Public Sub mnuProperties_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProperties.Popup
        mnuProperties_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProperties.Click
        m_objDesign.ShowProperties()
        Call RedrawForm()
    End Sub
    Public Sub mnuVisibleColumns_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuVisibleColumns.Popup
        mnuVisibleColumns_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuVisibleColumns_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuVisibleColumns.Click
        m_objDesign.SetVisibleColumns()
        Call RedrawForm()
    End Sub
    Private Sub picDraw_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picDraw.DoubleClick
        m_objDesign.ShowProperties()
        Call RedrawForm()
    End Sub
    ''' <summary>
    ''' Starts a drag only for the left button: dividing MouseButtons by &amp;H100000 gives 1 for
    ''' Left alone. DragAction receives pixel coordinates and returns the item hotspot under the
    ''' point, if any. When there is one, the cross cursor is shown and the first drag rectangle is
    ''' drawn.
    ''' </summary>
    Private Sub picDraw_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picDraw.MouseDown
        Dim Button As Short = CShort(eventArgs.Button \ &H100000)
        Dim Shift As Short = CShort(System.Windows.Forms.Control.ModifierKeys \ &H10000)
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        If Button = 1 Then
            m_objDragAction = m_objDesign.DragAction(CInt(X), CInt(Y))
            If m_objDragAction <> HotSpotDragType.HSDNone Then
                picDraw.Cursor = System.Windows.Forms.Cursors.Cross
                Call m_objDesign.DrawDragRect(picDraw, m_objDragAction)
            End If
        End If
    End Sub
    Private Sub picDraw_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picDraw.MouseEnter
        '' Not needed
    End Sub
    ''' <summary>
    ''' Always updates the inch readouts. During a drag, DoDrag gets the position in hundredths of
    ''' an inch; for example, X 192 at 96 DPI gives 200. Holding Shift, Ctrl or Alt makes
    ''' ModifierKeys \ &amp;H10000 nonzero, which asks DoDrag to use the closest grid. With no drag,
    ''' the cursor shape shows which hotspot is under the mouse.
    ''' </summary>
    Private Sub picDraw_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picDraw.MouseMove
        Dim Button As Short = CShort(eventArgs.Button \ &H100000)
        Dim Shift As Short = CShort(System.Windows.Forms.Control.ModifierKeys \ &H10000)
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        Dim iX As Int32 = CInt(X / m_iDPIX * 100)
        Dim iY As Int32 = CInt(Y / m_iDPIY * 100)

        lblX.Text = "X " & Format(X / m_iDPIX, "#0.00")
        lblY.Text = "Y " & Format(Y / m_iDPIY, "#0.00")
        If m_objDragAction <> HotSpotDragType.HSDNone Then
            ' The rectangle is drawn once at the old position and once after the move. Together
            ' with the single draw in MouseDown and the one in MouseUp, a drag makes an even
            ' number of draws.
            Call m_objDesign.DrawDragRect(picDraw, m_objDragAction)
            Dim bClosestGrid As Boolean = False
            If Shift <> 0 Then
                bClosestGrid = True
            End If
            Call m_objDesign.DoDrag(m_objDragAction, iX, iY, bClosestGrid)
            Call m_objDesign.DrawDragRect(picDraw, m_objDragAction)
        Else
            Select Case m_objDesign.DragAction(CInt(X), CInt(Y))
                Case HotSpotDragType.HSDItem
                    picDraw.Cursor = System.Windows.Forms.Cursors.SizeAll

                Case HotSpotDragType.HSDLineStart, HotSpotDragType.HSDLineEnd
                    picDraw.Cursor = System.Windows.Forms.Cursors.SizeAll

                Case HotSpotDragType.HSDTop, HotSpotDragType.HSDBottom
                    picDraw.Cursor = System.Windows.Forms.Cursors.SizeNS

                Case HotSpotDragType.HSDLeft, HotSpotDragType.HSDRight, HotSpotDragType.HSDLeftRight
                    picDraw.Cursor = System.Windows.Forms.Cursors.SizeWE

                Case Else
                    picDraw.Cursor = System.Windows.Forms.Cursors.Default
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Ends a drag by drawing the rectangle a last time, letting Snap settle the item and clearing
    ''' the drag state. A plain click instead selects the item at the point, given in hundredths of
    ''' an inch. Focus then moves to the hidden tbFocus either way.
    ''' </summary>
    Private Sub picDraw_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picDraw.MouseUp
        Dim Button As Short = CShort(eventArgs.Button \ &H100000)
        Dim Shift As Short = CShort(System.Windows.Forms.Control.ModifierKeys \ &H10000)
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        If m_objDragAction <> HotSpotDragType.HSDNone Then
            Call m_objDesign.DrawDragRect(picDraw, m_objDragAction)
            Call m_objDesign.Snap(m_objDragAction)
            m_objDragAction = HotSpotDragType.HSDNone
            Call RedrawForm()
        Else
            Dim iX As Int32 = CInt(X / m_iDPIX * 100)
            Dim iY As Int32 = CInt(Y / m_iDPIY * 100)
            m_objDesign.SelectByXY(iX, iY)
            Call RedrawForm()
        End If
        tbFocus.Focus()
    End Sub

    ''' <summary>
    ''' Repaints the page by building it into a DocumentPageBuild in page-build output mode, drawing
    ''' that page at scale 1, then disposing it.
    ''' </summary>
    Private Sub picDraw_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picDraw.Paint
        Dim pg As IDocumentPageBuild = New DocumentPageBuild()
        m_objDesign.OutputType = DesignOutputType.DesignOutputPageBuild
        m_objDesign.Draw(pg, eventArgs.Graphics, True, False, "")
        pg.Draw(eventArgs.Graphics, 1)
        pg.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the design straight onto picDraw's own Graphics outside the Paint cycle, so changes
    ''' show at once without invalidating the control. Unlike picDraw_Paint, it leaves OutputType as
    ''' it is and does not call pg.Draw.
    ''' </summary>
    Private Sub RedrawForm()
        Dim g As System.Drawing.Graphics = Me.picDraw.CreateGraphics
        Dim pg As IDocumentPageBuild = New DocumentPageBuild()
        m_objDesign.Draw(pg, g, True, False, "")
        pg.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the top ruler using the Graphics DPI. It puts a full-height line at each inch from 1
    ''' to 8, three quarter-inch ticks after every inch from 0 to 8, and each inch number 12 pixels
    ''' left of its line. At 96 DPI the ticks after inch 2 fall at 216, 240 and 264 pixels.
    ''' </summary>
    Private Sub picHorzInches_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picHorzInches.Paint
        Dim I As Int16
        Dim objPen As New Pen(Color.Black)
        Dim objFont As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim objBrush As Brush = Brushes.Black
        Dim ptDPI As PointF
        Dim lDPIX, lDPIY As Integer
        Dim lInchesX As Integer

        ptDPI.X = eventArgs.Graphics.DpiX
        ptDPI.Y = eventArgs.Graphics.DpiY

        lDPIX = CInt(ptDPI.X)
        lDPIY = CInt(ptDPI.Y)

        I = 0
        For lInchesX = 0 To 8
            If (I > 0) Then
                eventArgs.Graphics.DrawLine(objPen, lInchesX * lDPIX, 0, lInchesX * lDPIX, 30)
            End If
            For iDivide As Int32 = 1 To 3
                Dim iDivider As Int32 = CInt(lInchesX * lDPIX + iDivide * (lDPIX / 4))
                eventArgs.Graphics.DrawLine(objPen, iDivider, 10, iDivider, 30)
            Next
            If I > 0 Then eventArgs.Graphics.DrawString(I.ToString, objFont, objBrush, CSng(lInchesX * lDPIX - 12), 0.0!)
            I = CShort(I + 1)
        Next

        objPen.Dispose()
        objPen = Nothing
        objFont.Dispose()
        objFont = Nothing
    End Sub
    ''' <summary>
    ''' Draws the side ruler for inches 0 to 10. Each inch line and its three quarter ticks sit 16
    ''' pixels below the inch position, while each number is drawn 2 pixels above it, starting at 1.
    ''' </summary>
    Private Sub picVertInches_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picVertInches.Paint
        Dim I As Short
        Dim objPen As New Pen(Color.Black)
        Dim objFont As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim objBrush As Brush = Brushes.Black
        Dim ptDPI As PointF
        Dim lDPIX, lDPIY As Integer
        Dim lInchesY As Integer

        ptDPI.X = eventArgs.Graphics.DpiX
        ptDPI.Y = eventArgs.Graphics.DpiY

        lDPIX = CInt(ptDPI.X)
        lDPIY = CInt(ptDPI.Y)

        I = 0
        For lInchesY = 0 To 10
            eventArgs.Graphics.DrawLine(objPen, 0, lInchesY * lDPIY + 16, 30, lInchesY * lDPIY + 16)
            For iDivide As Int32 = 1 To 3
                Dim iDivider As Int32 = CInt(lInchesY * lDPIY + iDivide * (lDPIY / 4) + 16)
                eventArgs.Graphics.DrawLine(objPen, 10, iDivider, 30, iDivider)
            Next
            If I > 0 Then eventArgs.Graphics.DrawString(I.ToString, objFont, objBrush, 0.0!, CSng(lInchesY * lDPIY - 2))
            I = CShort(I + 1)
        Next

        objPen.Dispose()
        objPen = Nothing
        objFont.Dispose()
        objFont = Nothing

    End Sub
    ''' <summary>
    ''' Scrolls vertically by shifting the side ruler and the page up by the scroll value. The page
    ''' keeps its horizontal offset, and the ruler's X comes from ClientRectangle.Top, which is 0.
    ''' </summary>
    Private Sub VertScrollChange(ByVal newScrollValue As Int32)
        Dim rectClient As System.Drawing.Rectangle

        rectClient = picVertInches.ClientRectangle
        picVertInches.Location = New System.Drawing.Point(rectClient.Top, 0 - newScrollValue)
        picVertInches.Size = New System.Drawing.Size(rectClient.Right - rectClient.Left, rectClient.Bottom - rectClient.Top)
        rectClient = picDraw.ClientRectangle
        picDraw.Location = New System.Drawing.Point(0 - hscDrawWin.Value, 0 - newScrollValue)
        picDraw.Size = New System.Drawing.Size(rectClient.Right - rectClient.Left, rectClient.Bottom - rectClient.Top)
    End Sub

    Private Sub hscDrawWin_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hscDrawWin.Scroll
        HorzScrollChange(eventArgs.NewValue)
    End Sub
    Private Sub vscDrawWin_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles vscDrawWin.Scroll
        VertScrollChange(eventArgs.NewValue)
    End Sub
    ''' <summary>
    ''' Shows the designer modally. Only the Save tool sets DialogResult to OK, so closing any other
    ''' way returns False.
    ''' </summary>
    Public Function ShowDesigner() As Boolean Implements IDesignInvoiceNew.ShowDesigner
        If Me.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' First shows every item-specific entry, then hides them all when nothing is selected.
    ''' Duplicate stays visible only for field items.
    ''' </summary>
    Private Sub menuContext_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuContext.Popup
        With m_objDesign
            mnuProperties.Visible = True
            mnuDuplicate.Visible = True
            mnuLn1.Visible = True
            mnuLn2.Visible = True
            mnuDelete.Visible = True
            If .Selected = -1 Then
                mnuProperties.Visible = False
                mnuDuplicate.Visible = False
                mnuLn1.Visible = False
                mnuLn2.Visible = False
                mnuDelete.Visible = False
            Else
                If .ObjType <> DesignInvoiceObjType.DesignInvObjField Then
                    mnuDuplicate.Visible = False
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Dispatches toolbar buttons by their key. The Frame, Line, Label and Image tools place the
    ''' new item at the origin, redraw it and return focus to picDraw. Label also opens its
    ''' properties right away.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim key As String = e.Tool.Key
        Select Case key
            Case "Save"
                ' surprise!  confirmed closed, to mimic the "OK/Cancel" button
                ' allowing us to determine if user really cancelled or not
                m_objDesign.Cancelled = False
                DialogResult = System.Windows.Forms.DialogResult.OK
                Close()
            Case "Print"
                ' print a sample
                Try
                    Call m_objDesign.PrintSample()
                Catch ex As Exception
                    ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Invoice Designer Printing Error")
                End Try
            Case "Help"
                ShowHelp("Layout Designer")
            Case "Frame"
                Call m_objDesign.AddFrame(0, 0, 100, 100, DesignInvFrameStyle.DesignInvFrameSquare, 1, QBColor(0), QBColor(15))
                Call RedrawForm()
                picDraw.Focus()
            Case "Line"
                Call m_objDesign.AddLine(0, 0, 200, 200, QBColor(0), 1)
                Call RedrawForm()
                picDraw.Focus()
            Case "Label"
                Call m_objDesign.AddLabel(0, 0, 300, 25, "", "Arial", 10, False, False, False, QBColor(0), QBColor(0), QBColor(15), DesignInvAlign.DesignInvAlignLeft, DesignInvFrameStyle.DesignInvFrameNone, 1)
                m_objDesign.ShowProperties()
                RedrawForm()
                picDraw.Focus()
            Case "Image"
                Dim szPath As String = CurDir()
                Dim sFileName As String = ""
                Dim _openFileDialog1 As New System.Windows.Forms.OpenFileDialog()
                With _openFileDialog1
                    .Filter = "Image files (*.bmp;*.emf;*.wmf;*.gif;*.jpg)|*.bmp;*.wmf;*.emf;*.gif;*.jpg"
                    .FileName = ""
                    If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        sFileName = .FileName
                    End If
                End With
                Try
                    ' CurDir includes the drive letter, and ChDrive takes it from the first
                    ' character of the saved path.
                    ChDrive(szPath.Substring(0, 1))
                    ChDir(szPath)
                Catch ex As Exception
                    ' do nothing
                    ' this is just to get back to the original
                    ' working directory (in case something changed
                    ' inside of the open file dialog)
                End Try
                _openFileDialog1.Dispose()
                _openFileDialog1 = Nothing
                ' Nothing is added when the dialog was cancelled, because sFileName stays empty.
                If sFileName <> "" Then
                    Call m_objDesign.AddImage(sFileName, 0, 0, 100, 100, 0, 0, 0, 0)
                End If
                RedrawForm()
                picDraw.Focus()
            Case "Options"
                ' The properties dialog edits m_objDesign directly. Its result is not checked, so
                ' the page is redrawn either way.
                Dim objOptions As New frmDesignProperties()
                objOptions.SetFormObject(m_objDesign)
                objOptions.ShowDialog()
                RedrawForm()
                picDraw.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Copies the selected field; the context menu offers this only for field items. The field tree
    ''' is not rebuilt here.
    ''' </summary>
    Private Sub mnuDuplicate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDuplicate.Click
        m_objDesign.DuplicateField()
        Call RedrawForm()
        picDraw.Focus()
    End Sub
End Class

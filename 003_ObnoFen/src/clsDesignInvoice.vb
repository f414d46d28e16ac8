' Keeps an ordered list of positioned layout elements (frames, images, column bodies, labels, data
' fields and lines) plus named form options. It edits them through selection, hit-testing,
' dragging and property dialogs, saves and loads them as a keyed text file with embedded image
' bytes, and renders them through an IDocumentPageBuild. Positions are held in hundredths of an
' inch and become device pixels, via the Graphics DPI, only when drawing. Most element properties
' act on the item at Selected, and every Add method selects what it adds. Draw rebuilds the
' hotspot list that DragAction searches, so a design-time Draw must come before any drag handling.
Option Strict Off
Option Explicit On

Imports System.IO

''' <summary>
''' Dispose only releases the cached design-time bitmap and drops the HTML builder reference; the
''' element list, the bitmaps AddImage loaded and the options are not touched by it.
''' </summary>
Public Class clsDesignInvoice
    Implements IDisposable

    ''' <summary>
    ''' Form revision counter: ClearForm resets it to 1, Save increments it before writing it as the
    ''' first record, and LoadForm replaces it with the stored value.
    ''' </summary>
    Private m_iVersion As Integer
    ''' <summary>
    ''' Named options in insertion order. AddOption keeps names unique by updating an existing entry
    ''' instead of adding a second one, and Save writes them all after the elements.
    ''' </summary>
    Private m_Options As New List(Of FormOption)

    ''' <summary>
    ''' Every layout element in insertion order. Selected, FieldByName results and hotspot Ref
    ''' values are indices into this list, so removing an item shifts the meaning of every later
    ''' index. Order also settles ties: hit-testing and drawing walk it front to back within each
    ''' element type, so later entries win selection and paint over earlier ones of the same type.
    ''' </summary>
    Private m_objProp As New List(Of PropertyStruct)
    ''' <summary>
    ''' Drag handles in device pixels. Every Draw clears it and, at design time, refills it for the
    ''' selected element only; DragAction searches it and DrawHotSpots paints it.
    ''' </summary>
    Private m_objHotSpot As New List(Of HotSpotStruct)
    ''' <summary>
    ''' Column index captured by DragAction when a column-edge handle is hit; DoDrag, Snap and
    ''' DrawDragRect use it to address that column of the selected body, so it is only meaningful
    ''' while a body is selected.
    ''' </summary>
    Private m_iDragRef As Short
    ''' <summary>
    ''' Index into m_objProp of the current element, or -1 for none. Only the Selected setter
    ''' range-checks it; the per-element properties index with it directly.
    ''' </summary>
    Private m_iSelected As Short
    ''' <summary>
    ''' Only stored and returned by the Cancelled property; nothing else in this class reads or sets
    ''' it.
    ''' </summary>
    Private m_bCancelled As Boolean

    Private m_eOutputType As DesignOutputType

    ''' <summary>
    ''' Created in the constructor; the HTML property trims it before returning its markup.
    ''' </summary>
    Private m_objHTML As clsHTMLBuild
    ''' <summary>
    ''' Only stored and returned through HTMLImageWeb; no code in this class reads it otherwise.
    ''' </summary>
    Private m_szHTMLImageWeb As String
    ''' <summary>
    ''' Folder prefix, including its trailing separator, that LoadForm writes extracted image files
    ''' into and then passes to AddImage to reload them. LoadForm(file) fills it with the
    ''' application data path when it is empty.
    ''' </summary>
    Private m_szHTMLImageLit As String
    Private WithEvents m_objPrinting As System.Drawing.Printing.PrintDocument = Nothing

    ''' <summary>
    ''' When the width is positive at design time, Draw renders into an off-screen bitmap of this
    ''' size and then copies it to the target; zero makes Draw paint straight onto the Graphics it
    ''' is given.
    ''' </summary>
    Private m_DesignWidth As Integer = 0
    Private m_DesignHeight As Integer = 0
    ''' <summary>
    ''' Design-time off-screen surface, created on the first design-time Draw with a positive design
    ''' width and reused by every later call; Dispose releases it.
    ''' </summary>
    Private m_Bitmap As Bitmap = Nothing

    ''' <summary>
    ''' Passed to the field property dialog only; it does not change how text spacing is drawn or
    ''' saved.
    ''' </summary>
    Private m_AllowTextSpacing As Boolean = False
    Private m_Contact As String = ""
    Private m_Email As String = ""

    ''' <summary>
    ''' Chooses between PrintDocument and PrintDocumentDirect at the end of PrintSample.
    ''' </summary>
    Private m_PrintSampleDirect As Boolean = False

    ''' <summary>
    ''' Form-wide switch turned on by EnableCanGrow. It unlocks the grow option in the body and
    ''' field dialogs and makes Draw build framed bodies as stacked line bands instead of one
    ''' rectangle. Each element's own growth setting is held separately in PropertyStruct.CanGrow.
    ''' </summary>
    Private m_CanGrow As Boolean = False

    ''' <summary>
    ''' Vertical threshold in hundredths of an inch, filled from the header or split options by
    ''' SetSpecialOptions. Grow and GrowOnCollision ignore every element whose top lies above it,
    ''' and design-time Draw marks it with a gray line.
    ''' </summary>
    Private m_HeaderPosition As Integer = 0

    Public Property HeaderPosition() As Integer
        Get
            HeaderPosition = m_HeaderPosition
        End Get
        Set(ByVal Value As Integer)
            m_HeaderPosition = Value
        End Set
    End Property

    Public ReadOnly Property OptionsCount() As Integer
        Get
            OptionsCount = m_Options.Count
        End Get
    End Property

    ''' <summary>
    ''' Position lookup straight into the list, so an index outside 0 to OptionsCount-1 throws
    ''' rather than returning Nothing.
    ''' </summary>
    Default Public ReadOnly Property OptionsItem(ByVal Item As Integer) As FormOption
        Get
            Return m_Options.Item(Item)
        End Get
    End Property

    ''' <summary>
    ''' Linear search returning the first option with exactly this name, or Nothing when none
    ''' matches; callers must test for Nothing before using the result.
    ''' </summary>
    Default Public ReadOnly Property OptionsItem(ByVal Name As String) As FormOption
        Get
            For Each O As FormOption In m_Options
                If O.Name = Name Then
                    Return O
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Leaving the sub right after Remove keeps the For Each from advancing over a list it has just
    ''' changed, which would throw. Only the first match is removed, and AddOption keeps names
    ''' unique so there is at most one.
    ''' </summary>
    Public Sub RemoveOption(ByVal Name As String)
        For Each O As FormOption In m_Options
            If O.Name = Name Then
                m_Options.Remove(O)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' For an existing name only ValueList is refreshed and the stored Value is kept, so declaring
    ''' an option again after LoadForm does not reset the loaded value to the default. Only a newly
    ''' added option triggers SetSpecialOptions.
    ''' </summary>
    Public Sub AddOption(ByVal Name As String, ByVal ValueList As String, ByVal DefaultValue As String)
        Dim O As FormOption
        For Each O In m_Options
            If O.Name = Name Then
                O.ValueList = ValueList
                Exit Sub
            End If
        Next
        O = New FormOption
        With O
            .Name = Name
            .Value = DefaultValue
            .ValueList = ValueList
        End With
        m_Options.Add(O)

        SetSpecialOptions()
    End Sub

    ''' <summary>
    ''' Both option names feed the same HeaderPosition, so when both are present the one later in
    ''' the list wins. Val reads the text as inches and the factor converts to hundredths: 2.5
    ''' becomes 250, and non-numeric text becomes 0, which leaves every element eligible to move in
    ''' Grow.
    ''' </summary>
    Public Sub SetSpecialOptions()
        For Each O As FormOption In m_Options
            If O.Name = "Header Position" Then
                HeaderPosition = Val(O.Value) * 100
            End If
            If O.Name = "Form Split Location" Then
                HeaderPosition = Val(O.Value) * 100
            End If
        Next
    End Sub

    Public Property AllowTextSpacing() As Boolean
        Get
            AllowTextSpacing = m_AllowTextSpacing
        End Get
        Set(ByVal Value As Boolean)
            m_AllowTextSpacing = Value
        End Set
    End Property

    ''' <summary>
    ''' List count narrowed to Short; the loops over the list use Short counters too.
    ''' </summary>
    Public ReadOnly Property ItemCount() As Short
        Get
            ItemCount = m_objProp.Count
        End Get
    End Property

    ''' <summary>
    ''' Returns the column count of the first element whose FieldName matches BodyName, or 0 when no
    ''' element has that name.
    ''' </summary>
    Public ReadOnly Property ColumnCount(ByVal BodyName As String) As Short
        Get
            For Each P As PropertyStruct In m_objProp
                If P.FieldName = BodyName Then
                    Return P.Body.Count
                End If
            Next
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Accepts -1 (no selection) up to ItemCount-1 and silently ignores anything else: with three
    ''' items, 3 or -2 leave the previous selection as it was. The Add methods rely on this by
    ''' assigning ItemCount-1 right after adding.
    ''' </summary>
    Public Property Selected() As Short
        Get
            Selected = m_iSelected
        End Get
        Set(ByVal Value As Short)
            If Value > -2 And Value < ItemCount Then
                m_iSelected = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This and the per-element properties that follow read and write the element at Selected
    ''' directly; with no selection (-1) the list indexer throws, so callers select first.
    ''' </summary>
    Public Property TextSpacing() As Integer
        Get
            Return m_objProp(Selected).TextSpacing
        End Get
        Set(ByVal value As Integer)
            m_objProp(Selected).TextSpacing = value
        End Set
    End Property

    Public Property X() As Integer
        Get
            Return m_objProp(Selected).X
        End Get
        Set(ByVal value As Integer)
            m_objProp(Selected).X = value
        End Set
    End Property

    Public Property y() As Integer
        Get
            Return m_objProp(Selected).y
        End Get
        Set(ByVal value As Integer)
            m_objProp(Selected).y = value
        End Set
    End Property

    Public Property Width() As Integer
        Get
            Return m_objProp(Selected).width
        End Get
        Set(ByVal value As Integer)
            m_objProp(Selected).width = value
        End Set
    End Property

    Public Property Height() As Integer
        Get
            Return m_objProp(Selected).height
        End Get
        Set(ByVal value As Integer)
            m_objProp(Selected).height = value
        End Set
    End Property

    Public Property Duplicated() As Boolean
        Get
            Return m_objProp(Selected).Duplicated
        End Get
        Set(ByVal value As Boolean)
            m_objProp(Selected).Duplicated = value
        End Set
    End Property

    Public Property FieldName() As String
        Get
            Return m_objProp(Selected).FieldName
        End Get
        Set(ByVal value As String)
            m_objProp(Selected).FieldName = value
        End Set
    End Property

    Public Property Group() As String
        Get
            Return m_objProp(Selected).Group
        End Get
        Set(ByVal value As String)
            m_objProp(Selected).Group = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return m_objProp(Selected).LabelText
        End Get
        Set(ByVal value As String)
            m_objProp(Selected).LabelText = value
        End Set
    End Property

    Public Property WrapText() As Boolean
        Get
            Return m_objProp(Selected).WrapText
        End Get
        Set(ByVal value As Boolean)
            m_objProp(Selected).WrapText = value
        End Set
    End Property

    Public ReadOnly Property ObjType() As DesignInvoiceObjType
        Get
            Return m_objProp(Selected).ObjType
        End Get
    End Property

    ''' <summary>
    ''' With nothing selected, Exit Property returns the Boolean default, False, instead of throwing
    ''' like the other per-element getters.
    ''' </summary>
    Public Property Visible() As Boolean
        Get
            If Selected = -1 Then Exit Property
            Return m_objProp(Selected).Visible
        End Get
        Set(ByVal value As Boolean)
            m_objProp(Selected).Visible = value
        End Set
    End Property

    Public ReadOnly Property Version() As Integer
        Get
            Version = m_iVersion
        End Get
    End Property

    Public Property Cancelled() As Boolean
        Get
            Cancelled = m_bCancelled
        End Get
        Set(ByVal Value As Boolean)
            m_bCancelled = Value
        End Set
    End Property

    ''' <summary>
    ''' The column lookups below take the first element named BodyName and index its Body directly,
    ''' so col must be a valid column position; when no element matches they fall back to an empty
    ''' name, hidden, 0 or left alignment.
    ''' </summary>
    Public ReadOnly Property ColumnName(ByVal BodyName As String, ByVal col As Short) As String
        Get
            For Each P As PropertyStruct In m_objProp
                If P.FieldName = BodyName Then
                    Return P.Body(col).FieldName
                End If
            Next
            Return ""
        End Get
    End Property

    Public ReadOnly Property ColumnVisible(ByVal BodyName As String, ByVal col As Short) As Boolean
        Get
            For Each P As PropertyStruct In m_objProp
                If P.FieldName = BodyName Then
                    Return P.Body(col).Visible
                End If
            Next
            Return False
        End Get
    End Property

    Public ReadOnly Property ColumnX(ByVal BodyName As String, ByVal col As Short) As Integer
        Get
            For Each P As PropertyStruct In m_objProp
                If P.FieldName = BodyName Then
                    Return P.Body(col).Left
                End If
            Next
            Return 0
        End Get
    End Property

    Public ReadOnly Property ColumnWidth(ByVal BodyName As String, ByVal col As Short) As Integer
        Get
            For Each P As PropertyStruct In m_objProp
                If P.FieldName = BodyName Then
                    Return P.Body(col).width
                End If
            Next
            Return 0
        End Get
    End Property

    Public ReadOnly Property ColumnAlign(ByVal BodyName As String, ByVal col As Short) As DesignInvAlign
        Get
            For Each P As PropertyStruct In m_objProp
                If P.FieldName = BodyName Then
                    Return P.Body(col).Align
                End If
            Next
            Return DesignInvAlign.DesignInvAlignLeft
        End Get
    End Property

    Public ReadOnly Property FontName() As String
        Get
            Return m_objProp(Selected).FontName
        End Get
    End Property

    ''' <summary>
    ''' Declared as String, so under Option Strict Off the stored Boolean comes back in its text
    ''' form, True or False.
    ''' </summary>
    Public ReadOnly Property FontBold() As String
        Get
            Return m_objProp(Selected).FontBold
        End Get
    End Property

    Public ReadOnly Property FontUnderline() As Boolean
        Get
            Return m_objProp(Selected).FontUnderline
        End Get
    End Property

    Public ReadOnly Property FontItalic() As Boolean
        Get
            Return m_objProp(Selected).FontItalic
        End Get
    End Property

    Public ReadOnly Property FontColor() As Integer
        Get
            Return m_objProp(Selected).FontColor
        End Get
    End Property

    Public ReadOnly Property FontSize() As Short
        Get
            Return m_objProp(Selected).FontSize
        End Get
    End Property

    ''' <summary>
    ''' LineSpacing is in hundredths of an inch and is added to the measured text height by
    ''' LineHeight, so it widens every body line.
    ''' </summary>
    Public Property LineSpacing() As Integer
        Get
            Return m_objProp(Selected).LineSpacing
        End Get
        Set(ByVal value As Integer)
            m_objProp(Selected).LineSpacing = value
        End Set
    End Property


    ' You pass it the name of a field and it will return the total height of one line of the body
    ' including the added linespacing. If you are having issues with your output then the dpi
    ' used for the graphics will have an impact. If you generate the page at 300 dpi and the print
    ' graphics at 600 you will have issues. Use a label to see what your body line is and make sure
    ' your ObjAgg correlates to it.
    Public Function LineHeight(ByVal BodyFieldName As String, ByRef GraphicsObj As Graphics) As Integer
        Dim img As Bitmap = Nothing

        ' An unknown field name yields 0 rather than an error. The font style flags are distinct
        ' bits, so adding them combines them exactly as Or would.
        Dim fld As Short = FieldByName(BodyFieldName)
        If fld = -1 Then
            LineHeight = 0
            Exit Function
        End If

        With m_objProp.Item(fld)
            Dim FS As FontStyle = FontStyle.Regular

            If .FontBold Then FS += FontStyle.Bold
            If .FontItalic Then FS += FontStyle.Italic
            If .FontUnderline Then FS += FontStyle.Underline

            Dim F As New Font(.FontName, .FontSize, FS)
            ' Measures one capital X and divides by DpiY, treating the measured height as pixels,
            ' then multiplies by 100 to get hundredths of an inch. Example: 19 px at 96 dpi gives
            ' 19.79, stored in the Integer as 20; a LineSpacing of 5 makes the result 25.
            Dim SF As SizeF = GraphicsObj.MeasureString("X", F)
            F.Dispose()

            Dim height As Integer = SF.Height / GraphicsObj.DpiY * 100
            LineHeight = height + .LineSpacing
        End With
    End Function

    ''' <summary>
    ''' Same measurement as LineHeight but on a private 10 by 10 bitmap, so the result follows that
    ''' bitmap's resolution rather than any caller's device, and LineSpacing is not added. fld is an
    ''' index into m_objProp, not a name.
    ''' </summary>
    Private ReadOnly Property LineHeightOfObjectHTML(ByVal fld As Short) As Integer
        Get
            Dim img As Bitmap = New Bitmap(10, 10)
            Dim graphicsObj As Graphics = Graphics.FromImage(img)

            With m_objProp.Item(fld)
                Dim FS As FontStyle = FontStyle.Regular

                If .FontBold Then FS += FontStyle.Bold
                If .FontItalic Then FS += FontStyle.Italic
                If .FontUnderline Then FS += FontStyle.Underline

                Dim F As New Font(.FontName, .FontSize, FS)
                Dim SF As SizeF = graphicsObj.MeasureString("X", F)
                F.Dispose()

                Dim height As Integer = SF.Height / graphicsObj.DpiY * 100
                LineHeightOfObjectHTML = height
            End With

            graphicsObj.Dispose()
            img.Dispose()
        End Get
    End Property

    Public Property OutputType() As DesignOutputType
        Get
            Return m_eOutputType
        End Get
        Set(ByVal Value As DesignOutputType)
            m_eOutputType = Value
        End Set
    End Property

    Public ReadOnly Property HTML() As String
        Get
            ' TrimTopLeft runs on every read, before the markup is returned.
            m_objHTML.TrimTopLeft()
            Return m_objHTML.HTML
        End Get
    End Property

    Public Property HTMLImageWeb() As String
        Get
            Return m_szHTMLImageWeb
        End Get
        Set(ByVal Value As String)
            m_szHTMLImageWeb = Value
        End Set
    End Property

    Public Property HTMLImageLit() As String
        Get
            Return m_szHTMLImageLit
        End Get
        Set(ByVal Value As String)
            m_szHTMLImageLit = Value
        End Set
    End Property

    Public Property Contact() As String
        Get
            Return m_Contact
        End Get
        Set(ByVal Value As String)
            m_Contact = Value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return m_Email
        End Get
        Set(ByVal Value As String)
            m_Email = Value
        End Set
    End Property

    Public Sub New()
        ' ClearForm runs first so the element list starts empty with no selection and version 1;
        ' output defaults to page building and both image paths start empty.
        ClearForm()
        m_eOutputType = DesignOutputType.DesignOutputPageBuild
        m_szHTMLImageWeb = ""
        m_szHTMLImageLit = ""
        m_objHTML = New clsHTMLBuild
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_Bitmap IsNot Nothing Then
            m_Bitmap.Dispose()
            m_Bitmap = Nothing
        End If

        m_objHTML = Nothing
    End Sub

    ''' <summary>
    ''' Options are left untouched, so they survive clearing and loading; the end option records in
    ''' LoadForm then update or extend them.
    ''' </summary>
    Public Sub ClearForm()
        m_objProp.Clear()
        m_objHotSpot.Clear()
        m_iSelected = -1
        m_iVersion = 1
    End Sub

    ''' <summary>
    ''' Shows the designer dialog modally with this object as its parent and forces page-build
    ''' output first; this method does nothing with the dialog result and disposes the dialog
    ''' afterwards.
    ''' </summary>
    Public Sub Design()
        Dim fd As New frmDesignInvoiceNew
        OutputType = DesignOutputType.DesignOutputPageBuild
        With fd
            ' Set parent to current object
            .ParentObj = Me
            ' show for this object
            If .ShowDialog() = DialogResult.OK Then
            Else
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Returns the index of the first element with that FieldName, of any type, or -1. Body, field
    ''' and duplicated field names can coincide, so the earliest added element wins.
    ''' </summary>
    Public Function FieldByName(ByRef FieldName As String) As Short
        Dim index As Short
        For index = 0 To ItemCount - 1
            If m_objProp(index).FieldName = FieldName Then
                Return index
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Searches the bodies named BodyName in list order and returns the column's position within
    ''' the first body that contains it, or -1 when no body has it.
    ''' </summary>
    Public Function ColumnByName(ByVal BodyName As String, ByRef ColumnName As String) As Short
        For Each P As PropertyStruct In m_objProp
            If P.FieldName = BodyName Then
                For index As Short = 0 To P.Body.Count - 1
                    If P.Body(index).FieldName = ColumnName Then
                        Return index
                    End If
                Next
            End If
        Next
        Return -1
    End Function

    Public Sub DeleteSelected()
        ' Removing an item shifts every later index down by one, so the selection is cleared
        ' afterwards rather than left pointing at a different element.
        If Selected <> -1 Then m_objProp.RemoveAt(Selected)
        Selected = -1
        VerifyColumns()
    End Sub

    Public Sub RemoveSelected()
        If Selected = -1 Then Exit Sub
        ' Non-duplicated fields are only hidden, so they stay in the list and are still saved with
        ' visible False; duplicated fields and every other element type are removed outright.
        If m_objProp.Item(Selected).Duplicated Or (m_objProp.Item(Selected).ObjType <> DesignInvoiceObjType.DesignInvObjField) Then
            DeleteSelected()
        Else
            m_objProp.Item(Selected).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Lays out the visible columns edge to edge from the body's X and sets the body width to their
    ''' total; hidden columns keep their old Left. Example: X=100 with widths 150 visible, 80 hidden
    ''' and 200 visible gives Lefts 100, unchanged and 250, and a body width of 350.
    ''' </summary>
    Public Sub CalcBody(ByVal BodyName As String)
        Dim objfld As Short = FieldByName(BodyName)
        If objfld = -1 Then Exit Sub
        If m_objProp.Item(objfld).Body Is Nothing Then Exit Sub
        Dim X As Integer = m_objProp.Item(objfld).X

        For index As Short = 0 To m_objProp.Item(objfld).Body.Count - 1
            If m_objProp.Item(objfld).Body.Item(index).Visible = True Then
                m_objProp.Item(objfld).Body.Item(index).Left = X
                X = X + m_objProp.Item(objfld).Body.Item(index).width
            End If
        Next
        m_objProp.Item(objfld).width = X - m_objProp.Item(objfld).X
        VerifyColumns()
    End Sub

    ''' <summary>
    ''' X and y are in the elements' hundredths-of-an-inch units. Types are tested in separate
    ''' passes (bodies, frames, images, labels, fields, then lines) and each hit overwrites
    ''' Selected, so a later pass wins: a field lying over a body selects the field, and within one
    ''' pass the later list entry wins. Bodies and fields must be visible to be hit; the other types
    ''' are tested regardless.
    ''' </summary>
    Public Function SelectByXY(ByRef X As Integer, ByRef y As Integer) As Boolean
        Selected = -1
        Dim index As Short
        For index = 0 To ItemCount - 1
            With m_objProp.Item(index)
                If .ObjType = DesignInvoiceObjType.DesignInvObjBody And .Visible Then
                    If X >= .X And X <= .X + .width And y >= .y And y <= .y + .height Then Selected = index
                End If
            End With
        Next
        For index = 0 To ItemCount - 1
            With m_objProp.Item(index)
                If .ObjType = DesignInvoiceObjType.DesignInvObjFrame Then
                    If X >= .X And X <= .X + .width And y >= .y And y <= .y + .height Then Selected = index
                End If
            End With
        Next
        For index = 0 To ItemCount - 1
            With m_objProp.Item(index)
                If .ObjType = DesignInvoiceObjType.DesignInvObjImage Then
                    If X >= .X And X <= .X + .width And y >= .y And y <= .y + .height Then Selected = index
                End If
            End With
        Next
        For index = 0 To ItemCount - 1
            With m_objProp.Item(index)
                If .ObjType = DesignInvoiceObjType.DesignInvObjLabel Then
                    If X >= .X And X <= .X + .width And y >= .y And y <= .y + .height Then Selected = index
                End If
            End With
        Next
        For index = 0 To ItemCount - 1
            With m_objProp.Item(index)
                If .ObjType = DesignInvoiceObjType.DesignInvObjField And .Visible Then
                    If X >= .X And X <= .X + .width And y >= .y And y <= .y + .height Then Selected = index
                End If
            End With
        Next
        For index = 0 To ItemCount - 1
            With m_objProp.Item(index)
                If .ObjType = DesignInvoiceObjType.DesignInvObjLine Then
                    ' Builds a band three units either side of the line as a four-corner polygon,
                    ' with corners ordered by which way the line runs. Example: a horizontal line
                    ' from (100,200) to (300,200) gives (100,197), (300,197), (300,203),
                    ' (100,203). A zero-length line matches no branch and keeps all corners at
                    ' zero.
                    Dim pts(4) As modAPI.POINTAPI
                    If .X < .X2 And .y = .Y2 Then
                        pts(0).X = .X
                        pts(0).y = .y - 3
                        pts(1).X = .X2
                        pts(1).y = .Y2 - 3
                        pts(2).X = .X2
                        pts(2).y = .Y2 + 3
                        pts(3).X = .X
                        pts(3).y = .y + 3
                    ElseIf .X > .X2 And .y = .Y2 Then
                        pts(0).X = .X2
                        pts(0).y = .Y2 - 3
                        pts(1).X = .X
                        pts(1).y = .y - 3
                        pts(2).X = .X
                        pts(2).y = .y + 3
                        pts(3).X = .X2
                        pts(3).y = .Y2 + 3
                    ElseIf .X = .X2 And .y < .Y2 Then
                        pts(0).X = .X + 3
                        pts(0).y = .y
                        pts(1).X = .X2 + 3
                        pts(1).y = .Y2
                        pts(2).X = .X2 - 3
                        pts(2).y = .Y2
                        pts(3).X = .X - 3
                        pts(3).y = .y
                    ElseIf .X = .X2 And .y > .Y2 Then
                        pts(0).X = .X2 + 3
                        pts(0).y = .Y2
                        pts(1).X = .X + 3
                        pts(1).y = .y
                        pts(2).X = .X - 3
                        pts(2).y = .y
                        pts(3).X = .X2 - 3
                        pts(3).y = .Y2
                    ElseIf .X < .X2 And .y < .Y2 Then
                        pts(0).X = .X + 3
                        pts(0).y = .y - 3
                        pts(1).X = .X2 + 3
                        pts(1).y = .Y2 - 3
                        pts(2).X = .X2 - 3
                        pts(2).y = .Y2 + 3
                        pts(3).X = .X - 3
                        pts(3).y = .y + 3
                    ElseIf .X > .X2 And .y > .Y2 Then
                        pts(0).X = .X2 + 3
                        pts(0).y = .Y2 - 3
                        pts(1).X = .X + 3
                        pts(1).y = .y - 3
                        pts(2).X = .X - 3
                        pts(2).y = .y + 3
                        pts(3).X = .X2 - 3
                        pts(3).y = .Y2 + 3
                    ElseIf .X > .X2 And .y < .Y2 Then
                        pts(0).X = .X + 3
                        pts(0).y = .y + 3
                        pts(1).X = .X2 + 3
                        pts(1).y = .Y2 + 3
                        pts(2).X = .X2 - 3
                        pts(2).y = .Y2 - 3
                        pts(3).X = .X - 3
                        pts(3).y = .y - 3
                    ElseIf .X < .X2 And .y > .Y2 Then
                        pts(0).X = .X2 + 3
                        pts(0).y = .Y2 + 3
                        pts(1).X = .X + 3
                        pts(1).y = .y + 3
                        pts(2).X = .X - 3
                        pts(2).y = .y - 3
                        pts(3).X = .X2 - 3
                        pts(3).y = .Y2 - 3
                    End If
                    ' The region is built from the first four corners and tested against the click
                    ' point; its handle is deleted after every test so none accumulate across
                    ' clicks.
                    Dim hrgn As Integer = modAPI.CreatePolygonRgn(pts(0), 4, 2)
                    Dim r As Integer = modAPI.PtInRegion(hrgn, X, y)
                    If r Then Selected = index
                    r = modAPI.DeleteObject(hrgn)
                End If
            End With
        Next
        If Selected <> -1 Then SelectByXY = True
    End Function

    ''' <summary>
    ''' Copies the selected element's settings into the dialog for its type and writes them back
    ''' only when the dialog reports acceptance, through ShowForm returning True or OK for images;
    ''' cancelling leaves the element as it was. Nothing happens without a selection.
    ''' </summary>
    Public Sub ShowProperties()
        If Selected = -1 Then Exit Sub
        With m_objProp.Item(Selected)
            If .ObjType = DesignInvoiceObjType.DesignInvObjFrame Then
                With New frmDesignInvFrame
                    .FrameForeColor = m_objProp.Item(Selected).ForeColor
                    .FrameBackColor = m_objProp.Item(Selected).BackColor
                    .Thickness = m_objProp.Item(Selected).FrameWidth
                    .Style = m_objProp.Item(Selected).frameStyle
                    If .ShowForm Then
                        m_objProp.Item(Selected).ForeColor = .FrameForeColor
                        m_objProp.Item(Selected).BackColor = .FrameBackColor
                        m_objProp.Item(Selected).FrameWidth = .Thickness
                        m_objProp.Item(Selected).frameStyle = .Style
                    End If
                End With
            ElseIf .ObjType = DesignInvoiceObjType.DesignInvObjBody Then
                With New frmDesignInvBody
                    .FrameForeColor = m_objProp.Item(Selected).ForeColor
                    .FrameBackColor = m_objProp.Item(Selected).BackColor
                    .Thickness = m_objProp.Item(Selected).FrameWidth
                    .Style = m_objProp.Item(Selected).frameStyle
                    .FontName = m_objProp.Item(Selected).FontName
                    .FontSize = m_objProp.Item(Selected).FontSize
                    .FontBold = m_objProp.Item(Selected).FontBold
                    .FontItalic = m_objProp.Item(Selected).FontItalic
                    .FontUnderline = m_objProp.Item(Selected).FontUnderline
                    .FontColor = m_objProp.Item(Selected).FontColor
                    .CanGrow = m_objProp.Item(Selected).CanGrow
                    .LineSpacing = m_objProp.Item(Selected).LineSpacing
                    ' The grow option is offered in the dialog only when the form-wide switch is
                    ' on, while the element's own CanGrow value is passed in either way.
                    If m_CanGrow Then .EnableCanGrow()
                    If .ShowForm Then
                        m_objProp.Item(Selected).ForeColor = .FrameForeColor
                        m_objProp.Item(Selected).BackColor = .FrameBackColor
                        m_objProp.Item(Selected).FrameWidth = .Thickness
                        m_objProp.Item(Selected).frameStyle = .Style
                        m_objProp.Item(Selected).FontName = .FontName
                        m_objProp.Item(Selected).FontSize = .FontSize
                        m_objProp.Item(Selected).FontBold = .FontBold
                        m_objProp.Item(Selected).FontItalic = .FontItalic
                        m_objProp.Item(Selected).FontUnderline = .FontUnderline
                        m_objProp.Item(Selected).FontColor = .FontColor
                        m_objProp.Item(Selected).CanGrow = .CanGrow
                        m_objProp.Item(Selected).LineSpacing = .LineSpacing
                    End If
                End With
            ElseIf .ObjType = DesignInvoiceObjType.DesignInvObjLabel Then
                With New frmDesignInvLabel
                    .LabelText = m_objProp.Item(Selected).LabelText
                    .FontName = m_objProp.Item(Selected).FontName
                    .FontSize = m_objProp.Item(Selected).FontSize
                    .FontBold = m_objProp.Item(Selected).FontBold
                    .FontItalic = m_objProp.Item(Selected).FontItalic
                    .FontUnderline = m_objProp.Item(Selected).FontUnderline
                    .FontColor = m_objProp.Item(Selected).FontColor
                    .Align = m_objProp.Item(Selected).LabelAlign
                    .FrameForeColor = m_objProp.Item(Selected).ForeColor
                    .FrameBackColor = m_objProp.Item(Selected).BackColor
                    .Thickness = m_objProp.Item(Selected).FrameWidth
                    .Style = m_objProp.Item(Selected).frameStyle
                    If .ShowForm Then
                        m_objProp.Item(Selected).LabelText = .LabelText
                        m_objProp.Item(Selected).FontName = .FontName
                        m_objProp.Item(Selected).FontSize = .FontSize
                        m_objProp.Item(Selected).FontBold = .FontBold
                        m_objProp.Item(Selected).FontItalic = .FontItalic
                        m_objProp.Item(Selected).FontUnderline = .FontUnderline
                        m_objProp.Item(Selected).FontColor = .FontColor
                        m_objProp.Item(Selected).LabelAlign = .Align
                        m_objProp.Item(Selected).ForeColor = .FrameForeColor
                        m_objProp.Item(Selected).BackColor = .FrameBackColor
                        m_objProp.Item(Selected).FrameWidth = .Thickness
                        m_objProp.Item(Selected).frameStyle = .Style
                    End If
                End With
            ElseIf .ObjType = DesignInvoiceObjType.DesignInvObjField Then
                With New frmDesignInvField
                    .AllowTextSpacing = AllowTextSpacing
                    .FontName = m_objProp.Item(Selected).FontName
                    .FontSize = m_objProp.Item(Selected).FontSize
                    .FontBold = m_objProp.Item(Selected).FontBold
                    .FontItalic = m_objProp.Item(Selected).FontItalic
                    .FontUnderline = m_objProp.Item(Selected).FontUnderline
                    .FontColor = m_objProp.Item(Selected).FontColor
                    .Align = m_objProp.Item(Selected).LabelAlign
                    .FrameForeColor = m_objProp.Item(Selected).ForeColor
                    .FrameBackColor = m_objProp.Item(Selected).BackColor
                    .Thickness = m_objProp.Item(Selected).FrameWidth
                    .Style = m_objProp.Item(Selected).frameStyle
                    ' Text spacing is stored in hundredths and shown in whole units: a stored 250
                    ' appears as 2.5, and 2.5 coming back is stored as 250.
                    .TextSpacing = m_objProp.Item(Selected).TextSpacing / 100
                    .CanGrow = m_objProp.Item(Selected).CanGrow
                    If m_CanGrow Then .EnableCanGrow()
                    If .ShowForm Then
                        m_objProp.Item(Selected).FontName = .FontName
                        m_objProp.Item(Selected).FontSize = .FontSize
                        m_objProp.Item(Selected).FontBold = .FontBold
                        m_objProp.Item(Selected).FontItalic = .FontItalic
                        m_objProp.Item(Selected).FontUnderline = .FontUnderline
                        m_objProp.Item(Selected).FontColor = .FontColor
                        m_objProp.Item(Selected).LabelAlign = .Align
                        m_objProp.Item(Selected).ForeColor = .FrameForeColor
                        m_objProp.Item(Selected).BackColor = .FrameBackColor
                        m_objProp.Item(Selected).FrameWidth = .Thickness
                        m_objProp.Item(Selected).frameStyle = .Style
                        m_objProp.Item(Selected).TextSpacing = .TextSpacing * 100
                        m_objProp.Item(Selected).CanGrow = .CanGrow
                    End If
                End With
            ElseIf .ObjType = DesignInvoiceObjType.DesignInvObjLine Then
                With New frmDesignInvLine
                    .FrameForeColor = m_objProp.Item(Selected).ForeColor
                    .Thickness = m_objProp.Item(Selected).FrameWidth
                    If .ShowForm Then
                        m_objProp.Item(Selected).ForeColor = .FrameForeColor
                        m_objProp.Item(Selected).FrameWidth = .Thickness
                    End If
                End With
            ElseIf .ObjType = DesignInvoiceObjType.DesignInvObjImage Then
                With New frmDesignInvImage
                    .TrimLeft = m_objProp.Item(Selected).ImageTrimLeft
                    .TrimTop = m_objProp.Item(Selected).ImageTrimTop
                    .TrimRight = m_objProp.Item(Selected).ImageTrimWidth
                    .trimBottom = m_objProp.Item(Selected).ImagetrimHeight
                    If .ShowDialog = DialogResult.OK Then
                        m_objProp.Item(Selected).ImageTrimLeft = .TrimLeft
                        m_objProp.Item(Selected).ImageTrimTop = .TrimTop
                        m_objProp.Item(Selected).ImageTrimWidth = .TrimRight
                        m_objProp.Item(Selected).ImagetrimHeight = .trimBottom
                    End If
                    .Dispose()
                End With
            End If
        End With
    End Sub

    Public ReadOnly Property BodyItems(ByVal BodyField As String) As System.Collections.IList
        Get
            ' BodyField must name an existing element; an unknown name makes FieldByName return
            ' -1, which the list indexer rejects with an exception.
            Dim Index As Short = FieldByName(BodyField)
            Return m_objProp.Item(Index).Body
        End Get
    End Property

    Public Sub SetVisibleColumns()
        If Selected = -1 Then Exit Sub
        With m_objProp.Item(Selected)
            If .ObjType = DesignInvoiceObjType.DesignInvObjBody Then
                Dim frm As New frmDesignInvColVis
                Dim index As Short
                ' Columns are listed in Body order so the dialog's position i maps back to column
                ' i. FieldName below is the class property, the name of the selected body, and
                ' CalcBody re-lays the visible columns after acceptance.
                For index = 0 To .Body.Count - 1
                    frm.AddColumn(.Body.Item(index).FieldName, .Body.Item(index).Visible)
                Next
                If frm.ShowForm Then
                    For index = 0 To .Body.Count - 1
                        .Body.Item(index).Visible = frm.IsVisible(index)
                    Next
                    CalcBody(FieldName)
                End If
            Else
                ShowMessageBox("You must select the body of the form in order to set visible columns", MsgBoxStyle.Information, "OK")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Applies the dialog's order by walking target positions and swapping each named column into
    ''' place. Example: A,B,C reordered to C,A,B: position 0 swaps C with A giving C,B,A; position 1
    ''' swaps A with B giving C,A,B; position 2 finds B already there.
    ''' </summary>
    Public Sub SetColumnOrder()
        If Selected = -1 Then Exit Sub
        With m_objProp.Item(Selected)
            If .ObjType = DesignInvoiceObjType.DesignInvObjBody Then
                Dim frm As New frmDesignInvColOrd
                Dim index As Short
                For index = 0 To .Body.Count - 1
                    frm.AddColumn(.Body.Item(index).FieldName)
                Next
                If frm.ShowForm Then
                    For index = 0 To .Body.Count - 1
                        OrderColumn(FieldName, frm.FieldName(index), index)
                    Next
                    CalcBody(FieldName)
                End If
            Else
                ShowMessageBox("You must select the body of the form in order to set the column order", MsgBoxStyle.Information, "OK")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Swaps rather than inserts, so positions before NewIndex, filled by earlier calls, keep their
    ''' columns. A missing name or a column already in place returns at once.
    ''' </summary>
    Private Sub OrderColumn(ByVal BodyName As String, ByRef FieldName As String, ByRef NewIndex As Short)
        For Each P As PropertyStruct In m_objProp
            If P.FieldName = BodyName Then
                Dim oldindex As Short = ColumnByName(BodyName, FieldName)
                If oldindex = -1 Or oldindex = NewIndex Then Exit Sub
                Dim tmp As BodyStruct = P.Body.Item(NewIndex)
                P.Body.Item(NewIndex) = P.Body.Item(oldindex)
                P.Body.Item(oldindex) = tmp
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one record: the key padded to 14 characters, then the value and CRLF, in the system
    ''' default code page. LoadForm splits each record at the same 14-character boundary, so keys
    ''' must fit within 14 characters. Example: key x with value 150 gives x, 13 spaces, then 150.
    ''' </summary>
    Private Sub PrintStream(ByVal fs As IO.FileStream, ByVal sz1 As String, ByVal sz2 As String)
        Dim s As String = sz1.PadRight(14, " "c) & sz2 & vbCrLf
        Dim buf() As Byte = System.Text.Encoding.Default.GetBytes(s)
        fs.Write(buf, 0, buf.Length)
    End Sub

    ''' <summary>
    ''' FileMode.Create replaces any existing file. The version is incremented before writing so the
    ''' saved number and the in-memory one agree.
    ''' </summary>
    Public Sub Save(ByRef file As String)
        Dim t As Short
        Dim F As PropertyStruct
        Dim Text As String = ""
        Dim n As Short
        Dim fs As New FileStream(file, FileMode.Create)
        m_iVersion += 1
        PrintStream(fs, "version", m_iVersion.ToString)
        For t = 0 To ItemCount - 1
            ' Selected is moved to each item because the ObjType property used in the Select Case
            ' reads the selected element; the last item stays selected when the loop ends.
            Selected = t
            F = m_objProp.Item(Selected)
            ' Elements whose X, y, width and height are all zero are not written at all.
            If Not (F.X = 0 And F.y = 0 And F.width = 0 And F.height = 0) Then
                'Do replace of the \n for text so we can replace it on the read in
                Text = F.LabelText
                If Len(Text) > 0 Then
                    ' Example: A, CRLF, B becomes A\nlB, keeping the record on one line; LoadForm
                    ' reverses this at end item.
                    n = InStr(Text, vbCrLf)
                    While n
                        Text = Left(Text, n - 1) & "\nl" & Mid(Text, n + 2)
                        n = InStr(Text, vbCrLf)
                    End While
                End If

                Select Case ObjType
                    Case DesignInvoiceObjType.DesignInvObjBody
                        ' Body width is not written because CalcBody recomputes it from the
                        ' columns on load. The columns follow the body's end item so that, on
                        ' load, the body already exists under the name AddColumn is given.
                        PrintStream(fs, "fieldtype", "Body")
                        PrintStream(fs, "fieldname", F.FieldName)
                        PrintStream(fs, "x", F.X)
                        PrintStream(fs, "y", F.y)
                        PrintStream(fs, "height", F.height)
                        PrintStream(fs, "forecolor", F.ForeColor)
                        PrintStream(fs, "backcolor", F.BackColor)
                        PrintStream(fs, "framewidth", F.FrameWidth)
                        PrintStream(fs, "framestyle", F.frameStyle)
                        PrintStream(fs, "fontname", F.FontName)
                        PrintStream(fs, "fontsize", F.FontSize)
                        PrintStream(fs, "fontbold", F.FontBold)
                        PrintStream(fs, "fontitalic", F.FontItalic)
                        PrintStream(fs, "fontunderl", F.FontUnderline)
                        PrintStream(fs, "fontcolor", F.FontColor)
                        PrintStream(fs, "visible", F.Visible)
                        PrintStream(fs, "cangrow", F.CanGrow)
                        PrintStream(fs, "group", F.Group)
                        PrintStream(fs, "linespace", F.LineSpacing)
                        PrintStream(fs, "end item", "")
                        ' Column records reuse the fieldname, width and visible keys; on load
                        ' these overwrite the shared working record and end column reads them back
                        ' out of it.
                        For Each C As BodyStruct In F.Body
                            With C
                                PrintStream(fs, "align", .Align)
                                PrintStream(fs, "fieldname", .FieldName)
                                PrintStream(fs, "width", .width)
                                PrintStream(fs, "visible", .Visible)
                            End With
                            PrintStream(fs, "end column", "")
                        Next
                    Case DesignInvoiceObjType.DesignInvObjField
                        PrintStream(fs, "fieldtype", "Field")
                        PrintStream(fs, "fieldname", F.FieldName)
                        PrintStream(fs, "labeltext", Text)
                        PrintStream(fs, "x", F.X)
                        PrintStream(fs, "y", F.y)
                        PrintStream(fs, "width", F.width)
                        PrintStream(fs, "height", F.height)
                        PrintStream(fs, "fontname", F.FontName)
                        PrintStream(fs, "fontsize", F.FontSize)
                        PrintStream(fs, "fontbold", F.FontBold)
                        PrintStream(fs, "fontitalic", F.FontItalic)
                        PrintStream(fs, "fontunderl", F.FontUnderline)
                        PrintStream(fs, "fontcolor", F.FontColor)
                        PrintStream(fs, "forecolor", F.ForeColor)
                        PrintStream(fs, "labelalign", F.LabelAlign)
                        PrintStream(fs, "backcolor", F.BackColor)
                        PrintStream(fs, "framewidth", F.FrameWidth)
                        PrintStream(fs, "framestyle", F.frameStyle)
                        PrintStream(fs, "visible", F.Visible)
                        PrintStream(fs, "textspace", F.TextSpacing)
                        PrintStream(fs, "duplicated", F.Duplicated)
                        PrintStream(fs, "cangrow", F.CanGrow)
                        PrintStream(fs, "group", F.Group)
                        PrintStream(fs, "end item", "")
                    Case DesignInvoiceObjType.DesignInvObjFrame
                        PrintStream(fs, "fieldtype", "Frame")
                        PrintStream(fs, "x", F.X)
                        PrintStream(fs, "y", F.y)
                        PrintStream(fs, "width", F.width)
                        PrintStream(fs, "height", F.height)
                        PrintStream(fs, "forecolor", F.ForeColor)
                        PrintStream(fs, "backcolor", F.BackColor)
                        PrintStream(fs, "framewidth", F.FrameWidth)
                        PrintStream(fs, "framestyle", F.frameStyle)
                        PrintStream(fs, "end item", "")
                    Case DesignInvoiceObjType.DesignInvObjImage
                        Dim SI As FileStream
                        Dim buff() As Byte
                        Dim line As Byte()
                        Dim writelen As Integer
                        PrintStream(fs, "fieldtype", "Image")
                        PrintStream(fs, "x", F.X)
                        PrintStream(fs, "y", F.y)
                        PrintStream(fs, "width", F.width)
                        PrintStream(fs, "height", F.height)
                        PrintStream(fs, "trimTop", F.ImageTrimTop)
                        PrintStream(fs, "trimLeft", F.ImageTrimLeft)
                        PrintStream(fs, "trimWidth", F.ImageTrimWidth)
                        PrintStream(fs, "trimHeight", F.ImagetrimHeight)
                        ' The image is read back from the application data folder under its bare
                        ' file name, the place AddImage copies it to.
                        SI = New FileStream(ApplicationDataPath() & "\" & F.ImageFile, FileMode.Open)
                        ReDim buff(SI.Length)
                        SI.Read(buff, 0, SI.Length)
                        SI.Close()
                        SI = Nothing
                        ' The length on the Image line counts the FILE:name; prefix plus the image
                        ' bytes, and the raw bytes follow that line directly with no separator.
                        ' LoadForm skips exactly that many bytes to reach the end item record.
                        line = System.Text.Encoding.Default.GetBytes("FILE:" & F.ImageFile & ";")
                        writelen = buff.Length + line.Length
                        PrintStream(fs, "Image", writelen.ToString)
                        fs.Write(line, 0, line.Length)
                        fs.Write(buff, 0, buff.Length)
                        PrintStream(fs, "end item", "")
                    Case DesignInvoiceObjType.DesignInvObjLabel
                        PrintStream(fs, "fieldtype", "Label")
                        PrintStream(fs, "x", F.X)
                        PrintStream(fs, "y", F.y)
                        PrintStream(fs, "width", F.width)
                        PrintStream(fs, "height", F.height)
                        PrintStream(fs, "labeltext", Text)
                        PrintStream(fs, "fontname", F.FontName)
                        PrintStream(fs, "fontsize", F.FontSize)
                        PrintStream(fs, "fontbold", F.FontBold)
                        PrintStream(fs, "fontitalic", F.FontItalic)
                        PrintStream(fs, "fontunderl", F.FontUnderline)
                        PrintStream(fs, "fontcolor", F.FontColor)
                        PrintStream(fs, "forecolor", F.ForeColor)
                        PrintStream(fs, "labelalign", F.LabelAlign)
                        PrintStream(fs, "backcolor", F.BackColor)
                        PrintStream(fs, "framewidth", F.FrameWidth)
                        PrintStream(fs, "framestyle", F.frameStyle)
                        PrintStream(fs, "end item", "")
                    Case DesignInvoiceObjType.DesignInvObjLine
                        PrintStream(fs, "fieldtype", "Line")
                        PrintStream(fs, "x", F.X)
                        PrintStream(fs, "y", F.y)
                        PrintStream(fs, "x2", F.X2)
                        PrintStream(fs, "y2", F.Y2)
                        PrintStream(fs, "forecolor", F.ForeColor)
                        PrintStream(fs, "framewidth", F.FrameWidth)
                        PrintStream(fs, "end item", "")
                End Select
            End If
        Next
        ' Options come after all elements, each closed by its own end option record.
        For Each O As FormOption In m_Options
            PrintStream(fs, "name", O.Name)
            PrintStream(fs, "valuelist", O.ValueList)
            PrintStream(fs, "value", O.Value)
            PrintStream(fs, "end option", "")
        Next
        fs.Flush()
        fs.Close()
        fs = Nothing
        VerifyColumns()
    End Sub

    ' Returns a string up till the first occurance of the passed in delimiter starting at the passed
    ' in position in the buffer and returning the new pos to start from.
    Public Function ReadlineFromBytes(ByRef Pos As Integer, ByVal Buf() As Byte, ByVal Delimiter As Byte, Optional ByVal MaxToRead As Integer = Integer.MaxValue) As String
        ' Stops at the delimiter, at the buffer's last byte, or after MaxToRead bytes; the stop
        ' byte is left out of the ASCII-decoded text and Pos ends one past it. Example: bytes a,
        ' b, CR, LF from Pos 0 with delimiter 13 return ab and leave Pos at 3.
        Dim OrigPos As Integer = Pos
        While Not (Pos = Buf.Length - 1 Or Buf(Pos) = Delimiter Or MaxToRead = 0)
            Pos += 1
            MaxToRead -= 1
        End While
        Dim s As String = System.Text.Encoding.ASCII.GetString(Buf, OrigPos, Pos - OrigPos)
        Pos += 1
        Return s
    End Function

    ''' <summary>
    ''' Parses the format Save writes, accumulating key values into one working record and acting on
    ''' it at end item, end column or end option. The stream is read whole and closed here, and
    ''' every body's layout is computed once all records are in.
    ''' </summary>
    Public Sub LoadForm(ByRef fs As IO.Stream)
        Dim r As String = ""
        Dim n As String = ""
        Dim colalign As DesignInvAlign

        Dim grp As String = ""

        Dim OptName As String = ""
        Dim OptValueList As String = ""
        Dim OptValue As String = ""

        ' Clear the current form
        ClearForm()

        ' Read the whole file and pass it off
        Dim buf() As Byte
        Dim Pos As Integer = 0
        ' The whole stream is buffered so image bytes can be copied out of it by offset.
        ReDim buf(fs.Length - 1)
        fs.Read(buf, 0, fs.Length)
        'Create the property as long lived to keep default values
        Dim F3 As New PropertyStruct
        ' Because one record object is reused, any key a record omits keeps the value from the
        ' previous record; only Visible is reset after each item.
        F3.Visible = True
        F3.FieldName = ""
        F3.ImageFile = ""
        F3.LabelText = ""
        F3.FontName = ""
        F3.LineSpacing = 0

        While (Pos < buf.Length)
            ' Delimiter 13 splits at CR and the extra increment skips the LF. Example: x followed
            ' by 13 spaces and 150 splits into key x and value 150.
            n = ReadlineFromBytes(Pos, buf, 13)
            Pos = Pos + 1
            r = RTrim(Left(n, 14))
            n = Mid(n, 15)
            Select Case r
                Case "version"
                    ' Option Strict Off converts the value text to each field's type here and in
                    ' the cases below, for example True to Boolean and 150 to Integer.
                    m_iVersion = n
                Case "fieldtype"
                    Select Case n
                        Case "Body"
                            F3.ObjType = DesignInvoiceObjType.DesignInvObjBody
                        Case "Field"
                            F3.ObjType = DesignInvoiceObjType.DesignInvObjField
                        Case "Frame"
                            F3.ObjType = DesignInvoiceObjType.DesignInvObjFrame
                        Case "Image"
                            F3.ObjType = DesignInvoiceObjType.DesignInvObjImage
                        Case "Label"
                            F3.ObjType = DesignInvoiceObjType.DesignInvObjLabel
                        Case "Line"
                            F3.ObjType = DesignInvoiceObjType.DesignInvObjLine
                    End Select
                Case "x"
                    F3.X = n
                Case "y"
                    F3.y = n
                Case "width"
                    F3.width = n
                Case "height"
                    F3.height = n
                Case "forecolor"
                    F3.ForeColor = n
                Case "backcolor"
                    F3.BackColor = n
                Case "framewidth"
                    F3.FrameWidth = n
                Case "framestyle"
                    F3.frameStyle = n
                Case "fontname"
                    F3.FontName = n
                Case "fontsize"
                    F3.FontSize = n
                Case "fontbold"
                    F3.FontBold = n
                Case "fontitalic"
                    F3.FontItalic = n
                Case "fontunderl"
                    F3.FontUnderline = n
                Case "fontcolor"
                    F3.FontColor = n
                Case "fieldname"
                    F3.FieldName = n
                Case "labelalign"
                    F3.LabelAlign = n
                Case "visible"
                    F3.Visible = n
                Case "cangrow"
                    F3.CanGrow = n
                Case "labeltext"
                    F3.LabelText = n
                Case "x2"
                    F3.X2 = n
                Case "y2"
                    F3.Y2 = n
                Case "trimTop"
                    F3.ImageTrimTop = n
                Case "trimLeft"
                    F3.ImageTrimLeft = n
                Case "trimWidth"
                    F3.ImageTrimWidth = n
                Case "trimHeight"
                    F3.ImagetrimHeight = n
                Case "textspace"
                    F3.TextSpacing = n
                Case "group"
                    F3.Group = n
                Case "linespace"
                    F3.LineSpacing = n
                Case "duplicated"
                    F3.Duplicated = n
                Case "Image"
                    ' Example: an Image length of 1010 with the 14-byte prefix FILE:logo.png;
                    ' writes the remaining 996 bytes to logo.png under HTMLImageLit. Without the
                    ' prefix, or with a length of 5 or less, all bytes go to IMGTMP.
                    Dim bLen As Integer = Val(n.Trim)
                    Dim bytestartpos As Integer = 0
                    If bLen > 5 Then
                        Dim cPos As Integer = Pos
                        ' The prefix is searched for within 100 bytes up to the semicolon; cPos
                        ' ends just after it, where the image bytes begin.
                        Dim s As String = ReadlineFromBytes(cPos, buf, 59, 100)
                        If Mid(s, 1, 5) = "FILE:" Then
                            ' ImageFileName keeps only the final name segment, so the file is
                            ' written directly inside the HTMLImageLit folder.
                            F3.ImageFile = ImageFileName(Mid(s, 6))
                            bytestartpos = cPos
                        Else
                            F3.ImageFile = "IMGTMP"
                            bytestartpos = Pos
                        End If
                    Else
                        F3.ImageFile = "IMGTMP"
                        bytestartpos = Pos
                    End If
                    Dim SO As IO.FileStream = Nothing
                    Try
                        SO = New IO.FileStream(m_szHTMLImageLit & F3.ImageFile, FileMode.Create)
                        ' The byte count is the recorded length minus the prefix that was skipped.
                        SO.Write(buf, bytestartpos, bLen - (bytestartpos - Pos))
                        SO.Flush()
                        SO.Close()
                        SO = Nothing
                    Catch e As Exception
                        ' A failed write is reported and parsing continues; the element is still
                        ' added at end item.
                        ShowMessageBox("Error:" & e.Message, MsgBoxStyle.Critical, "Error loading image")
                        SO = Nothing
                    End Try
                    ' Advancing by the full recorded length, whether or not the write succeeded,
                    ' lands Pos on the end item record that follows the bytes.
                    Pos = Pos + bLen
                Case "align"
                    colalign = n
                Case "name"
                    OptName = n
                Case "valuelist"
                    OptValueList = n
                Case "value"
                    OptValue = n
                Case "end item"
                    ' Restores the line breaks Save encoded, then hands the accumulated values to
                    ' the Add method for the record type, which copies them into a new element.
                    If Len(F3.LabelText) > 0 Then
                        Dim p As Integer = InStr(F3.LabelText, "\nl")
                        While p
                            F3.LabelText = Left(F3.LabelText, p - 1) & vbCrLf & Mid(F3.LabelText, p + 3)
                            p = InStr(F3.LabelText, "\nl")
                        End While
                    End If

                    Select Case F3.ObjType
                        Case DesignInvoiceObjType.DesignInvObjBody
                            ' Check if the label is default Body if so default starts from Body
                            If F3.FieldName = "" Then F3.FieldName = "Body"
                            AddBody(F3.Group, F3.FieldName, F3.X, F3.y, F3.height, F3.FrameWidth, F3.FontName, F3.FontSize, F3.FontBold, F3.FontItalic, F3.FontUnderline, F3.FontColor, F3.ForeColor, F3.BackColor, F3.frameStyle, F3.Visible, F3.CanGrow, F3.LineSpacing)
                            ' Remembers the body name so the column records that follow attach to
                            ' this body.
                            grp = F3.FieldName
                        Case DesignInvoiceObjType.DesignInvObjField
                            AddField(F3.Group, F3.X, F3.y, F3.width, F3.height, F3.FieldName, F3.LabelText, F3.FontName, F3.FontSize, F3.FontBold, F3.FontItalic, F3.FontUnderline, F3.FontColor, F3.ForeColor, F3.BackColor, F3.LabelAlign, F3.Visible, F3.frameStyle, F3.FrameWidth, F3.TextSpacing, F3.Duplicated, F3.CanGrow)
                        Case DesignInvoiceObjType.DesignInvObjFrame
                            AddFrame(F3.X, F3.y, F3.width, F3.height, F3.frameStyle, F3.FrameWidth, F3.ForeColor, F3.BackColor)
                        Case DesignInvoiceObjType.DesignInvObjImage
                            AddImage((m_szHTMLImageLit & F3.ImageFile), F3.X, F3.y, F3.width, F3.height, F3.ImageTrimLeft, F3.ImageTrimTop, F3.ImageTrimWidth, F3.ImagetrimHeight)
                        Case DesignInvoiceObjType.DesignInvObjLabel
                            AddLabel(F3.X, F3.y, F3.width, F3.height, F3.LabelText, F3.FontName, F3.FontSize, F3.FontBold, F3.FontItalic, F3.FontUnderline, F3.FontColor, F3.ForeColor, F3.BackColor, F3.LabelAlign, F3.frameStyle, F3.FrameWidth)
                        Case DesignInvoiceObjType.DesignInvObjLine
                            AddLine(F3.X, F3.y, F3.X2, F3.Y2, F3.ForeColor, F3.FrameWidth)
                    End Select
                    ' Reset because frame, image, label and line records never write a visible key
                    ' and would otherwise inherit the previous value.
                    F3.Visible = True

                Case "end column"
                    ' Uses the column's own fieldname, align, width and visible values, which
                    ' overwrote the working record since the body's end item.
                    AddColumn(grp, F3.FieldName, colalign, F3.width, F3.Visible)
                Case "end option"
                    AddOption(OptName, OptValueList, OptValue)
            End Select
        End While
        If fs IsNot Nothing Then
            fs.Close()
            fs = Nothing
        End If

        ' With all columns in place, each body's column positions and width are computed here.
        Selected = -1
        For Each F2 As PropertyStruct In m_objProp
            If (F2.ObjType = DesignInvoiceObjType.DesignInvObjBody) Then
                CalcBody(F2.FieldName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Path.GetFileName keeps the last segment, so C:\x\logo.png gives logo.png. Names it rejects,
    ''' empty results and the . or .. segments fall back to IMGTMP.
    ''' </summary>
    Private Function ImageFileName(ByVal name As String) As String
        Dim fileName As String = ""
        Try
            fileName = Path.GetFileName(name)
        Catch e As ArgumentException
            fileName = ""
        End Try
        If String.IsNullOrEmpty(fileName) OrElse fileName = "." OrElse fileName = ".." Then
            Return "IMGTMP"
        End If
        Return fileName
    End Function

    Public Sub LoadForm(ByRef file As String)
        ' Extracted images are written under HTMLImageLit, so an empty prefix is replaced with the
        ' application data folder and a trailing separator before loading.
        If Len(HTMLImageLit) = 0 Then HTMLImageLit = ApplicationDataPath() & "\"
        Dim fs As New FileStream(file, FileMode.Open)
        ' The stream overload closes the file when it finishes.
        Call LoadForm(CType(fs, System.IO.Stream))
    End Sub

    ''' <summary>
    ''' The VB6 colour constant for black; the page builder takes colours as RGB integers.
    ''' </summary>
    Private Const vbBlack As Integer = 0

    ''' <summary>
    ''' Draws a thin horizontal rule from X across width, converting hundredths of an inch to device
    ''' pixels with the Graphics DPI; its thickness is a hundredth of an inch. Example: X=100 and
    ''' width=300 at 300 dpi run from pixel 300 to 1200, 3 pixels thick.
    ''' </summary>
    Public Sub OutputSeparator(ByRef m_objpagebuild As IDocumentPageBuild, ByRef g As Graphics, ByVal X As Integer, ByVal y As Integer, ByVal width As Integer)
        Dim X1 As Single = X / 100
        Dim Y1 As Single = y / 100
        Dim w As Single = width / 100
        With m_objpagebuild
            .DrawLine(vbBlack, X1 * g.DpiX, Y1 * g.DpiY, (X1 + w) * g.DpiX, Y1 * g.DpiY, 0.01 * g.DpiY)
        End With
    End Sub

    ''' <summary>
    ''' Outputs the part of TextString that fits in width on one line and returns what did not fit,
    ''' so callers loop until it returns an empty string. Positions arrive in hundredths of an inch.
    ''' In any output mode other than page building nothing is drawn, which lets PreGrowObjects use
    ''' it purely to find line breaks.
    ''' </summary>
    Public Function OutputText(ByRef m_objPageBuild As IDocumentPageBuild, ByRef g As Graphics, ByVal Align As DesignInvAlign, ByVal X As Integer, ByVal y As Integer, ByVal width As Integer, ByVal FontName As String, ByVal Size As Short, ByVal Bold As Boolean, ByVal Italic As Boolean, _
        ByVal Underline As Boolean, ByVal color As Integer, ByVal TextString As String, Optional ByVal Spacing As Integer = 0, Optional ByVal TextLineHeight As Integer = 0) As String
        Dim i As Short
        Dim t As String
        Dim img As Bitmap = Nothing
        Dim w As Single
        Dim X1 As Single
        Dim Y1 As Single

        X1 = X / 100
        Y1 = y / 100
        w = width / 100

        Dim gu As GraphicsUnit = g.PageUnit
        ' Measurements run in inches so MeasureString widths compare directly with w; the caller's
        ' unit is restored before returning.
        g.PageUnit = GraphicsUnit.Inch
        ' Create the font based on the options passed in
        Dim FS As FontStyle = FontStyle.Regular

        If Bold Then FS += FontStyle.Bold
        If Italic Then FS += FontStyle.Italic
        If Underline Then FS += FontStyle.Underline

        Dim F As New Font(FontName, Size, FS, GraphicsUnit.Point)

        ' Create the brush for the print based on the options
        Dim B As New SolidBrush(ColorTranslator.FromWin32(color))

        ' Without spacing, scans forward until a CRLF or until the prefix reaches the width, then
        ' backs up to the last space so words are not split. Example: in hello world, if the
        ' prefix first reaches the width at the w (position 7), it backs up to the space at 6,
        ' draws hello plus the space and returns world.
        If Spacing = 0 Then
            For i = 1 To Len(TextString)
                If Mid(TextString, i, 2) = vbCrLf Then
                    ' At a CRLF the break moves past both characters, so the drawn part ends with
                    ' the break and the remainder starts after it.
                    i = i + 2
                    Exit For
                Else
                    If g.MeasureString(Left(TextString, i), F).Width >= w Then
                        While (i <> Len(TextString) And Mid(TextString, i, 1) = " ")
                            i += 1
                        End While
                        ' t keeps the position just before the overflowing character, the fallback
                        ' break for text with no space.
                        If i > 1 Then
                            t = (i - 1)
                        Else
                            t = 1
                        End If
                        While (i <> 1 And Mid(TextString, i, 1) <> " ")
                            i -= 1
                        End While
                        ' A single word wider than the box is cut at the overflow point; forcing
                        ' at least 2 means at least one character is consumed, so the callers'
                        ' loops always progress.
                        If i = 1 And Mid(TextString, i, 1) <> " " Then
                            i = t
                            If i = 1 Then i = 2
                        Else
                            i += 1
                        End If
                        Exit For
                    End If
                End If
            Next
            ' When the scan runs to the end without overflow, i is one past the last character, so
            ' the whole text is drawn and the remainder is empty.
            t = Mid(TextString, i)
            TextString = Left(TextString, i - 1)
            Select Case m_eOutputType
                Case DesignOutputType.DesignOutputPageBuild
                    Dim FA As IDocumentPageBuild.FontAlign
                    If Align = DesignInvAlign.DesignInvAlignLeft Then
                        FA = IDocumentPageBuild.FontAlign.eLeft
                    ElseIf Align = DesignInvAlign.DesignInvAlignCenter Then
                        FA = IDocumentPageBuild.FontAlign.eCenter
                    ElseIf Align = DesignInvAlign.DesignInvAlignRight Then
                        FA = IDocumentPageBuild.FontAlign.eRight
                    End If
                    ' Line height is one X measured in inches, the unit set above, unless the
                    ' caller passes TextLineHeight in hundredths.
                    Dim SF As SizeF = g.MeasureString("X", New Font(FontName, Size, FontStyle.Regular, GraphicsUnit.Point))
                    Dim height As Single
                    height = SF.Height
                    If TextLineHeight <> 0 Then height = TextLineHeight / 100
                    m_objPageBuild.DrawText(TextString, (X1) * g.DpiX, (Y1) * g.DpiY, (w) * g.DpiX, height * g.DpiY, color, Size, FontName, Bold, Italic, Underline, FA, IDocumentPageBuild.VerticalAlign.eCenter, False)
                Case Else
            End Select
        Else
            ' With spacing, each character is drawn in its own box one W wide, advancing by
            ' Spacing hundredths per character; no wrapping is done and the whole string counts as
            ' consumed.
            Select Case m_eOutputType
                Case DesignOutputType.DesignOutputPageBuild
                    Dim SF As SizeF = g.MeasureString("W", New Font(FontName, Size, FontStyle.Regular, GraphicsUnit.Point))
                    Dim height As Single
                    Dim TextWidth As Single
                    height = SF.Height
                    TextWidth = SF.Width
                    If TextLineHeight <> 0 Then height = TextLineHeight / 100
                    For i = 1 To Len(TextString)
                        m_objPageBuild.DrawText(Mid(TextString, i, 1), X1 * g.DpiX, Y1 * g.DpiY, TextWidth * g.DpiX, height * g.DpiY, color, Size, FontName, Bold, Italic, Underline, IDocumentPageBuild.FontAlign.eLeft, IDocumentPageBuild.VerticalAlign.eCenter, False)
                        X1 = X1 + Spacing / 100
                    Next
            End Select
            t = ""
        End If

        ' The font and brush are released and the caller's page unit restored on both paths.
        F.Dispose()
        F = Nothing
        B.Dispose()
        B = Nothing
        g.PageUnit = gu

        ' Return the string not output to the client if it did not fit
        OutputText = t
    End Function

    ''' <summary>
    ''' Builds one source line per element calling the matching Add method with its current values,
    ''' copies the text to the clipboard and returns it. Images have no branch and produce no line;
    ''' bodies produce AddColumn calls for their columns.
    ''' </summary>
    Public Function CreateVBCode() As String
        Dim a As Short
        Dim b As Short
        Dim F As PropertyStruct
        Dim x As String
        Dim y As String
        Dim w As String
        Dim h As String
        Dim x2 As String
        Dim y2 As String
        Dim FieldName As String = ""
        Dim Text As String = ""
        Dim Align As String = ""
        Dim FontName As String = ""
        Dim FontSize As String = ""
        Dim FontBold As String = ""
        Dim FontItalic As String = ""
        Dim FontUnderline As String = ""
        Dim FontColor As String = ""
        Dim ForeColor As String = ""
        Dim BackColor As String = ""
        Dim FrameStyle As String = ""
        Dim FrameWidth As String = ""
        Dim Visible As String = ""

        Dim s As String = ""
        Dim cmd As String
        For a = 0 To ItemCount - 1
            F = m_objProp.Item(a)

            x = Format(F.X, "###0")
            y = Format(F.y, "###0")
            w = Format(F.width, "###0")
            h = Format(F.height, "###0")
            x2 = Format(F.X2, "###0")
            y2 = Format(F.Y2, "###0")
            FieldName = """" & F.FieldName & """"
            Text = """" & F.LabelText & """"
            If F.LabelAlign = DesignInvAlign.DesignInvAlignCenter Then
                Align = "DesignInvAlign.DesignInvAlignCenter"
            ElseIf F.LabelAlign = DesignInvAlign.DesignInvAlignLeft Then
                Align = "DesignInvAlign.DesignInvAlignLeft"
            ElseIf F.LabelAlign = DesignInvAlign.DesignInvAlignRight Then
                Align = "DesignInvAlign.DesignInvAlignRight"
            End If
            FontName = """" & F.FontName & """"
            FontSize = Format(F.FontSize, "#0")
            FontBold = F.FontBold
            FontItalic = F.FontItalic
            FontUnderline = F.FontUnderline
            FontColor = F.FontColor
            ForeColor = F.ForeColor
            BackColor = F.BackColor
            If F.frameStyle = DesignInvFrameStyle.DesignInvFrameNone Then
                FrameStyle = "DesignInvFrameStyle.DesignInvFrameNone"
            ElseIf F.frameStyle = DesignInvFrameStyle.DesignInvFrameRound Then
                FrameStyle = "DesignInvFrameStyle.DesignInvFrameRound"
            ElseIf F.frameStyle = DesignInvFrameStyle.DesignInvFrameSquare Then
                FrameStyle = "DesignInvFrameStyle.DesignInvFrameSquare"
            End If
            FrameWidth = CStr(F.FrameWidth)
            Visible = F.Visible

            ' Line breaks become a closing quote, an ampersand with vbcrlf and a reopening quote,
            ' so the label text stays one valid string expression inside the generated call.
            b = InStr(Text, vbCrLf)
            While b <> 0
                Text = Left(Text, b - 1) & """ & vbcrlf & """ & Mid(Text, b + 2)
                b = InStr(Text, vbCrLf)
            End While
            cmd = ""
            If F.ObjType = DesignInvoiceObjType.DesignInvObjBody Then
                cmd = ".AddBody(" & x & ", " & y & ", " & h & ", " & FrameWidth & ", " & FontName & ", " & FontSize & ", " & FontBold & ", " & FontItalic & ", " & FontUnderline & ", " & FontColor & ", " & ForeColor & ", " & BackColor & ", " & FrameStyle & ")"
                For index As Integer = 0 To F.Body.Count - 1
                    With F.Body.Item(index)
                        FieldName = """" & .FieldName & """"
                        If .Align = DesignInvAlign.DesignInvAlignCenter Then
                            Align = "DesignInvAlign.DesignInvAlignCenter"
                        ElseIf .Align = DesignInvAlign.DesignInvAlignLeft Then
                            Align = "DesignInvAlign.DesignInvAlignLeft"
                        ElseIf .Align = DesignInvAlign.DesignInvAlignRight Then
                            Align = "DesignInvAlign.DesignInvAlignRight"
                        End If
                        w = Format(.width, "###0")
                        Visible = .Visible
                        cmd = ".AddColumn(" & FieldName & ", " & Align & ", " & w & ", " & Visible & ")"
                    End With
                    s = s & cmd & vbCrLf
                Next
            ElseIf F.ObjType = DesignInvoiceObjType.DesignInvObjField Then
                cmd = ".AddField(" & x & ", " & y & ", " & w & ", " & h & ", " & FieldName & ", " & Text & ", " & FontName & ", " & FontSize & ", " & FontBold & ", " & FontItalic & ", " & FontUnderline & ", " & FontColor & ", " & ForeColor & ", " & BackColor & ", " & Align & ", " & Visible & ", " & FrameStyle & ", " & FrameWidth & ")"
            ElseIf F.ObjType = DesignInvoiceObjType.DesignInvObjFrame Then
                cmd = ".AddFrame(" & x & ", " & y & ", " & w & ", " & h & ", " & FrameStyle & ", " & FrameWidth & ", " & ForeColor & ", " & BackColor & ")"
            ElseIf F.ObjType = DesignInvoiceObjType.DesignInvObjLabel Then
                cmd = ".AddLabel(" & x & ", " & y & ", " & w & ", " & h & ", " & Text & ", " & FontName & ", " & FontSize & ", " & FontBold & ", " & FontItalic & ", " & FontUnderline & ", " & FontColor & ", " & ForeColor & ", " & BackColor & ", " & Align & ", " & FrameStyle & ", " & FrameWidth & ")"
            ElseIf F.ObjType = DesignInvoiceObjType.DesignInvObjLine Then
                cmd = ".AddLine(" & x & ", " & y & ", " & x2 & ", " & y2 & ", " & ForeColor & ", " & FrameWidth & ")"
            End If
            If Len(cmd) > 0 Then
                s = s & cmd & vbCrLf
            End If
        Next
        Clipboard.SetText(s, TextDataFormat.Text)
        CreateVBCode = s
    End Function

    Public Sub VerifyColumns()
    End Sub

    ''' <summary>
    ''' Grows a field by GrowAmount and pushes the elements below it down only when one would be
    ''' overlapped. Example: a field at y=200 with height 50 growing by 20 collides with a label at
    ''' y=260 (between 250 and 270), so Grow moves the label to 280; with nothing in that range only
    ''' the height becomes 70. Hidden fields and bodies are ignored in the check; other types count
    ''' whether visible or not.
    ''' </summary>
    Public Sub GrowOnCollision(ByVal FieldName As String, ByRef GrowAmount As Integer)
        Dim index As Short = FieldByName(FieldName)
        If index = -1 Then Exit Sub
        Dim a As Short
        Dim Collision As Boolean = False
        For a = 0 To ItemCount - 1
            If a <> index Then
                With m_objProp.Item(a)
                    If .Visible Or Not (.ObjType = DesignInvoiceObjType.DesignInvObjBody Or .ObjType = DesignInvoiceObjType.DesignInvObjField) Then
                        If .y >= m_HeaderPosition And .y >= m_objProp.Item(index).y + m_objProp.Item(index).height And .y <= m_objProp.Item(index).y + m_objProp.Item(index).height + GrowAmount Then
                            Collision = True
                            Exit For
                        End If
                    End If
                End With
            End If
        Next
        If Collision Then
            Grow(FieldName, GrowAmount)
        Else
            With m_objProp.Item(index)
                .height = .height + GrowAmount
            End With
        End If
    End Sub

    ''' <summary>
    ''' Moves every other element whose top is at or below this element's current bottom, and not
    ''' above HeaderPosition, down by GrowAmount, then adds GrowAmount to the height. The height
    ''' changes last, so the test uses the old bottom. Y2 moves with y so lines keep their shape.
    ''' </summary>
    Public Sub Grow(ByVal FieldName As String, ByRef GrowAmount As Integer)
        Dim index As Short = FieldByName(FieldName)
        If index = -1 Then Exit Sub
        Dim a As Short
        For a = 0 To ItemCount - 1
            If a <> index Then
                With m_objProp.Item(a)
                    If .y >= m_HeaderPosition And .y >= m_objProp.Item(index).y + m_objProp.Item(index).height Then
                        .y += GrowAmount
                        .Y2 += GrowAmount
                    End If
                End With
            End If
        Next
        With m_objProp.Item(index)
            .height = .height + GrowAmount
        End With
    End Sub

    Public Sub SetDesignSize(ByVal Width As Integer, ByVal Height As Integer)
        m_DesignWidth = Width
        m_DesignHeight = Height
    End Sub

    ''' <summary>
    ''' Draws a captured signature from s as strokes, scaled by Xr after the conversion in
    ''' SaveSigCapXY and offset by X and y in hundredths of an inch; a -1 entry lifts the pen so the
    ''' next point starts a new stroke. Any error is reported in a message box rather than thrown.
    ''' </summary>
    Public Sub PrintSignature(ByRef m_objPageBuild As IDocumentPageBuild, ByRef g As Graphics, ByVal X As Integer, ByVal y As Integer, ByVal s As String, ByVal SigLabel As String)
        Dim sigcapx() As Single
        Dim sigcapy() As Single
        Dim i As Short
        Dim started As Short = -1
        Dim Xr As Single = 7
        Dim xs As Single
        Dim ys As Single

        Try
            ReDim sigcapx(0), sigcapy(0)

            ' The leading -1 entry makes the first real point start a stroke instead of joining
            ' one.
            sigcapx(0) = -1
            sigcapy(0) = -1

            SigCapStringToArray(sigcapx, sigcapy, s)

            'Not using options so just assign xs and ys to something
            Dim XO As Single
            Dim yO As Single

            Dim lb As Short
            Dim ub As Short

            lb = LBound(sigcapx)
            ub = UBound(sigcapx)

            For i = lb To ub
                ' A point joins the previous one only while started is 0; both output paths share
                ' this stroke logic, the page-build one converting hundredths to device pixels
                ' first.
                If sigcapx(i) <> -1 Then
                    XO = X + sigcapx(i) * Xr
                    yO = y + sigcapy(i) * Xr
                    If started <> -1 Then
                        'draw points until we get a -1
                        If m_eOutputType = DesignOutputType.DesignOutputPageBuild Then
                            With m_objPageBuild
                                .DrawLine(ColorTranslator.ToWin32(Color.Black), (xs / 100) * g.DpiX, (ys / 100) * g.DpiY, ((X + sigcapx(i) * Xr) / 100) * g.DpiX, ((y + sigcapy(i) * Xr) / 100) * g.DpiY, 1)
                            End With
                        Else
                            g.DrawLine(Pens.Black, xs, ys, XO, yO)
                        End If
                    End If
                    xs = XO
                    ys = yO
                    started = 0
                Else
                    started = -1
                End If
            Next
            ' Draw the Label
            If Len(SigLabel) > 0 Then

                ' With a label, a 200-unit rule is drawn 80 units below y and the label text sits
                ' 83 units below, in a box two inches by 0.27 inch in Arial 10.
                If m_eOutputType = DesignOutputType.DesignOutputPageBuild Then
                    With m_objPageBuild
                        .DrawLine(ColorTranslator.ToWin32(Color.Black), (X / 100) * g.DpiX, ((y + 80) / 100) * g.DpiY, ((X + 200) / 100) * g.DpiX, ((y + 80) / 100) * g.DpiY, 1)
                    End With
                Else
                    g.DrawLine(Pens.Black, X, y + 80, X + 200, y + 80)
                End If
                If m_eOutputType = DesignOutputType.DesignOutputPageBuild Then
                    Dim r As New RectangleF((X / 100) * g.DpiX, ((y + 83) / 100) * g.DpiY, (2 * g.DpiX), (0.27 * g.DpiY))
                    With m_objPageBuild
                        .DrawText(SigLabel, r.Left, r.Top, r.Width, r.Height, ColorTranslator.ToWin32(Color.Black), 10, "Arial", False, False, False, IDocumentPageBuild.FontAlign.eLeft, IDocumentPageBuild.VerticalAlign.eCenter, False)
                    End With
                Else
                    Dim r As New RectangleF(X, y + 83, 200, 27)
                    Dim F As New Font("Arial", 10, FontStyle.Regular)
                    g.DrawString(SigLabel, F, Brushes.Black, r)
                    F.Dispose()
                    F = Nothing
                End If
            End If
        Catch e As Exception
            ShowMessageBox(e.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Parses x,y pairs each ended by a bar, consuming s as it goes; text after the last bar is
    ''' ignored. Example: 10,20|-1,-1| yields one point followed by a pen lift.
    ''' </summary>
    Private Sub SigCapStringToArray(ByRef arrSigCapX() As Single, ByRef arrSigCapY() As Single, ByRef s As String)
        Dim i As Short
        Dim s1 As String
        Dim c1 As Short
        Dim x1 As Single
        Dim y1 As Single

        i = InStr(s, "|")
        While i <> 0
            s1 = Mid(s, 1, i - 1)
            s = Mid(s, i + 1)
            c1 = InStr(s1, ",")
            x1 = Val(Mid(s1, 1, c1 - 1))
            y1 = Val(Mid(s1, c1 + 1))
            SaveSigCapXY(arrSigCapX, arrSigCapY, x1, y1)
            i = InStr(s, "|")
        End While
    End Sub

    ''' <summary>
    ''' Appends one entry to both arrays. Pen lifts stay -1; other values are scaled by 100/1440, so
    ''' 1440 becomes 100 and 720 becomes 50.
    ''' </summary>
    Private Sub SaveSigCapXY(ByRef arrSigCapX() As Single, ByRef arrSigCapY() As Single, ByRef X As Single, ByRef y As Single)
        Dim i As Short
        i = UBound(arrSigCapX) + 1

        ReDim Preserve arrSigCapX(i), arrSigCapY(i)
        If X = -1 Then
            arrSigCapX(i) = -1
            arrSigCapY(i) = -1
        Else
            arrSigCapX(i) = X / 1440 * 100
            arrSigCapY(i) = y / 1440 * 100
        End If
    End Sub

    ''' <summary>
    ''' Appends a visible frame and selects it; every Add method selects its new element by
    ''' assigning ItemCount-1 through the Selected setter.
    ''' </summary>
    Public Sub AddFrame(ByRef X As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer, ByRef frameStyle As DesignInvFrameStyle, ByRef FrameWidth As Short, ByRef ForeColor As Integer, ByRef BackColor As Integer)
        Dim F As New PropertyStruct
        With F
            .ObjType = DesignInvoiceObjType.DesignInvObjFrame
            .X = X
            .y = y
            .width = w
            .height = h
            .frameStyle = frameStyle
            .FrameWidth = FrameWidth
            .BackColor = BackColor
            .ForeColor = ForeColor
            .Visible = True
        End With
        m_objProp.Add(F)
        Selected = ItemCount - 1
    End Sub

    ''' <summary>
    ''' Visible stays at its default False; label drawing and hit-testing do not consult it.
    ''' </summary>
    Public Sub AddLabel(ByRef X As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer, ByRef LabelText As String, ByRef FontName As String, ByRef FontSize As Short, ByRef FontBold As Boolean, ByRef FontItalic As Boolean, ByRef FontUnderline As Boolean, ByRef FontColor As Integer, ByRef ForeColor As Integer, ByRef BackColor As Integer, ByRef Align As DesignInvAlign, ByRef frameStyle As DesignInvFrameStyle, ByRef FrameWidth As Short)
        Dim F As New PropertyStruct
        With F
            .ObjType = DesignInvoiceObjType.DesignInvObjLabel
            .X = X
            .y = y
            .width = w
            .height = h
            .LabelText = LabelText
            .FontName = FontName
            .FontSize = FontSize
            .FontBold = FontBold
            .FontItalic = FontItalic
            .FontUnderline = FontUnderline
            .FontColor = FontColor
            .ForeColor = ForeColor
            .LabelAlign = Align
            .frameStyle = frameStyle
            .FrameWidth = FrameWidth
            .BackColor = BackColor
        End With
        m_objProp.Add(F)
        Selected = ItemCount - 1
    End Sub

    ''' <summary>
    ''' Walks backward so each RemoveAt does not shift an unvisited element into the slot just
    ''' checked; every element with the name, duplicates included, is removed.
    ''' </summary>
    Public Sub DeleteField(ByVal FldName As String)
        For index As Integer = m_objProp.Count - 1 To 0 Step -1
            If m_objProp.Item(index).FieldName = FldName Then
                m_objProp.RemoveAt(index)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unless Duplicated is set, an existing element with the same name, of any type, only gets its
    ''' Group updated, and nothing is added or selected.
    ''' </summary>
    Public Sub AddField(ByVal Group As String, ByRef X As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer, ByRef FieldName As String, ByRef LabelText As String, ByRef FontName As String, ByRef FontSize As Short, ByRef FontBold As Boolean, ByRef FontItalic As Boolean, ByRef FontUnderline As Boolean, ByRef FontColor As Integer, ByRef ForeColor As Integer, ByRef BackColor As Integer, ByRef Align As DesignInvAlign, ByRef Visible As Boolean, ByRef frameStyle As DesignInvFrameStyle, ByRef FrameWidth As Short, Optional ByVal TextSpacing As Integer = 0, Optional ByVal Duplicated As Boolean = False, Optional ByVal CanGrow As Boolean = False)
        Dim index As Short
        If Not Duplicated Then
            For index = 0 To ItemCount - 1
                If m_objProp.Item(index).FieldName = FieldName Then
                    m_objProp.Item(index).Group = Group
                    Exit Sub
                End If
            Next
        End If

        Dim F As New PropertyStruct
        With F
            .ObjType = DesignInvoiceObjType.DesignInvObjField
            .X = X
            .y = y
            .width = w
            .height = h
            .FieldName = FieldName
            .LabelText = LabelText
            .FontName = FontName
            .FontSize = FontSize
            .FontBold = FontBold
            .FontItalic = FontItalic
            .FontUnderline = FontUnderline
            .FontColor = FontColor
            .ForeColor = ForeColor
            .LabelAlign = Align
            .frameStyle = frameStyle
            .FrameWidth = FrameWidth
            .BackColor = BackColor
            .Visible = Visible
            .TextSpacing = TextSpacing
            .Duplicated = Duplicated
            .CanGrow = CanGrow
            .Group = Group
        End With
        m_objProp.Add(F)
        Selected = ItemCount - 1
    End Sub

    Public Sub DuplicateField()
        ' Adds a copy offset by 50 units right and down and flagged Duplicated, so AddField's name
        ' check is bypassed; CanGrow is not passed, so the copy starts with it off. Requires a
        ' selection.
        Dim F As PropertyStruct = m_objProp.Item(Selected)
        If F.ObjType = DesignInvoiceObjType.DesignInvObjField Then
            AddField(F.Group, F.X + 50, F.y + 50, F.width, F.height, F.FieldName, F.LabelText, F.FontName, F.FontSize, F.FontBold, F.FontItalic, F.FontUnderline, F.FontColor, F.ForeColor, F.BackColor, F.LabelAlign, F.Visible, F.frameStyle, F.FrameWidth, F.TextSpacing, True)
        End If
    End Sub

    ''' <summary>
    ''' Lines have no width or height; X2 and Y2 hold the end point and FrameWidth the thickness,
    ''' and Visible stays False, which line hit-testing and drawing do not consult.
    ''' </summary>
    Public Sub AddLine(ByRef X As Integer, ByRef y As Integer, ByRef X2 As Integer, ByRef Y2 As Integer, ByRef ForeColor As Integer, ByRef Thickness As Short)
        Dim F As New PropertyStruct
        With F
            .ObjType = DesignInvoiceObjType.DesignInvObjLine
            .X = X
            .y = y
            .X2 = X2
            .Y2 = Y2
            .ForeColor = ForeColor
            .FrameWidth = Thickness
        End With
        m_objProp.Add(F)
        Selected = ItemCount - 1
    End Sub

    ''' <summary>
    ''' Loads the bitmap first and adds nothing if that fails. Files outside the application data
    ''' folder, compared case-insensitively by path prefix, are copied into it under their bare
    ''' name, where Save later reads them.
    ''' </summary>
    Public Sub AddImage(ByRef Filename As String, ByRef X As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer, ByRef TrimLeft As Integer, ByRef TrimTop As Integer, ByRef TrimWidth As Integer, ByRef TrimHeight As Integer)
        Dim F As New PropertyStruct
        With F
            .ObjType = DesignInvoiceObjType.DesignInvObjImage
            .X = X
            .y = y
            .width = w
            .height = h
            .ImageTrimLeft = TrimLeft
            .ImageTrimTop = TrimTop
            .ImageTrimWidth = TrimWidth
            .ImagetrimHeight = TrimHeight
            Try
                Dim StreamIn As New FileStream(Filename, FileMode.Open, FileAccess.Read)
                .ImageObj = Bitmap.FromStream(StreamIn)
                StreamIn.Close()
                StreamIn = Nothing
            Catch e As Exception
                .X = 0
                .y = 0
                .width = 0
                .height = 0
                Exit Sub
            End Try
            .ImageFile = Dir(Filename)
            If UCase(Mid(Filename, 1, Len(ApplicationDataPath))) <> UCase(ApplicationDataPath) Then
                Dim copyto As String = ApplicationDataPath() & "\" & .ImageFile
                Try
                    FileCopy(Filename, copyto)
                Catch e As Exception
                    ShowMessageBox("Could not copy image " & Filename & " to " & copyto, MsgBoxStyle.OkOnly, Nothing)
                End Try
            End If
        End With
        m_objProp.Add(F)
        Selected = ItemCount - 1

    End Sub

    ''' <summary>
    ''' A name already present only gets its Group updated. Round frames become square. Width stays
    ''' zero until AddColumn calls CalcBody to compute it from the columns.
    ''' </summary>
    Public Sub AddBody(ByVal Group As String, ByVal Name As String, ByRef X As Integer, ByRef y As Integer, ByRef h As Integer, ByRef FrameWidth As Short, ByRef FontName As String, ByRef FontSize As Short, ByRef FontBold As Boolean, ByRef FontItalic As Boolean, ByRef FontUnderline As Boolean, ByRef FontColor As Integer, ByRef ForeColor As Integer, ByRef BackColor As Integer, ByRef frameStyle As DesignInvFrameStyle, ByRef Visible As Boolean, Optional ByVal CanGrow As Boolean = False, Optional ByVal LineSpacing As Integer = 0)
        Dim index As Integer
        For index = 0 To ItemCount - 1
            If m_objProp.Item(index).FieldName = Name Then
                m_objProp.Item(index).Group = Group
                Exit Sub
            End If
        Next
        Dim F As New PropertyStruct
        With F
            .ObjType = DesignInvoiceObjType.DesignInvObjBody
            If frameStyle = DesignInvFrameStyle.DesignInvFrameRound Then
                .frameStyle = DesignInvFrameStyle.DesignInvFrameSquare
            Else
                .frameStyle = frameStyle
            End If
            .FieldName = Name
            .X = X
            .y = y
            .height = h
            .FrameWidth = FrameWidth
            .ForeColor = ForeColor
            .FontName = FontName
            .FontSize = FontSize
            .FontBold = FontBold
            .FontItalic = FontItalic
            .FontUnderline = FontUnderline
            .FontColor = FontColor
            .BackColor = BackColor
            .Visible = Visible
            .CanGrow = CanGrow
            .Body = New System.Collections.Generic.List(Of BodyStruct)
            .LineSpacing = LineSpacing
            .Group = Group
        End With
        m_objProp.Add(F)
        Selected = ItemCount - 1
    End Sub

    ''' <summary>
    ''' Adds the column to every body with this name unless a column with that name is already
    ''' there, then recomputes the layout. A duplicate column name exits before CalcBody, leaving
    ''' the body unchanged.
    ''' </summary>
    Public Sub AddColumn(ByVal FieldName As String, ByRef ColumnName As String, ByRef Align As DesignInvAlign, ByRef width As Integer, ByRef Visible As Boolean)
        For Each P As PropertyStruct In m_objProp
            If P.FieldName = FieldName And P.ObjType = DesignInvoiceObjType.DesignInvObjBody Then
                If P.Body Is Nothing Then P.Body = New System.Collections.Generic.List(Of BodyStruct)
                For Each B As BodyStruct In P.Body
                    If B.FieldName = ColumnName Then
                        Exit Sub
                    End If
                Next

                Dim N As New BodyStruct
                With N
                    .FieldName = ColumnName
                    .Align = Align
                    .width = width
                    .Visible = Visible
                End With
                P.Body.Add(N)
            End If
        Next
        Call CalcBody(FieldName)
    End Sub

    ''' <summary>
    ''' Dry-runs the text layout of every visible growable field with output switched to prerender,
    ''' so OutputText only measures, and grows the field (pushing colliding elements down) whenever
    ''' its wrapped text passes the bottom. The previous output mode is restored afterwards.
    ''' </summary>
    Public Sub PreGrowObjects(ByRef m_objPageBuild As IDocumentPageBuild, ByRef g As Graphics)
        Dim ot As DesignOutputType = m_eOutputType
        m_eOutputType = DesignOutputType.DesignOutputPrerender
        For Each PS As PropertyStruct In m_objProp
            If PS.ObjType = DesignInvoiceObjType.DesignInvObjField And PS.CanGrow And PS.Visible Then
                With PS
                    Try
                        Dim x As Integer = 0
                        Dim y As Integer = 0
                        Dim width As Integer = 0
                        Dim height As Integer = 0

                        Dim x2 As Integer = 0
                        Dim y2 As Integer = 0


                        Dim i1 As Integer = 0
                        Dim i2 As Integer = 0
                        Dim i3 As Integer = 0
                        Dim i4 As Integer = 0

                        Dim sp As Integer = 0

                        x = .X / 100 * g.DpiX
                        y = .y / 100 * g.DpiY
                        width = .width / 100 * g.DpiX
                        height = .height / 100 * g.DpiY

                        x2 = .X2 / 100 * g.DpiX
                        y2 = .Y2 / 100 * g.DpiY

                        i1 = .ImageTrimLeft
                        i2 = .ImageTrimTop
                        i3 = .ImageTrimWidth
                        i4 = .ImagetrimHeight
                        sp = .TextSpacing / 100 * g.DpiX

                        Dim Top As Integer = y
                        Dim Text As String = .LabelText
                        Dim SF As SizeF = g.MeasureString("X", New Font(.FontName, .FontSize, FontStyle.Regular, GraphicsUnit.Point))
                        ' Line height in hundredths for GrowOnCollision, while the local height
                        ' tracks the same growth in pixels. Example at 96 dpi: a 19 px line gives
                        ' 20, and a 48 px field grows once the third line starts, since 38 is past
                        ' 48 minus 19.
                        Dim Lineheight As Integer = CInt(SF.Height / g.DpiY * 100)
                        While Len(Text) <> 0
                            ' Pixel positions are converted back to hundredths because OutputText
                            ' takes hundredths.
                            Text = OutputText(m_objPageBuild, g, .LabelAlign, x / g.DpiX * 100, Top / g.DpiY * 100, width / g.DpiX * 100, .FontName, .FontSize, .FontBold, .FontItalic, .FontUnderline, .FontColor, Text, sp / g.DpiX * 100)
                            If Text.Length > 0 Then
                                Top = Top + SF.Height
                            End If
                            If Top > y + height - (SF.Height) Then
                                Me.GrowOnCollision(.FieldName, Lineheight)
                                height = height + SF.Height
                            End If
                        End While
                    Catch e As Exception
                        ShowMessageBox("Error drawing label: " & e.Message, MsgBoxStyle.Critical, "Error")
                        ShowMessageBox(PS.LabelText, MsgBoxStyle.OkOnly, Nothing)
                    End Try
                End With
            End If
        Next
        m_eOutputType = ot
    End Sub

    ''' <summary>
    ''' Renders all elements, or only those named IndFieldToDraw, type by type in the order frames,
    ''' images, bodies, labels, fields, lines, so later types paint over earlier ones. At design
    ''' time it also rebuilds the hotspots for the selected element and, with a design size, draws
    ''' into the cached bitmap and copies it to grObj.
    ''' </summary>
    Public Sub Draw(ByRef m_objPageBuild As IDocumentPageBuild, ByRef grObj As Graphics, Optional ByRef bDesignTime As Boolean = False, Optional ByVal bClear As Boolean = False, Optional ByVal IndFieldToDraw As String = "")
        Dim xy As DesignInvoiceObjType
        Dim i As Short
        Dim F As PropertyStruct
        Dim G As Graphics = Nothing
        Dim OM As GraphicsUnit
        Dim X As Integer
        Dim y As Integer
        Dim w As Integer
        Dim h As Integer
        Dim X2 As Integer
        Dim Y2 As Integer
        Dim Image_TL As Integer
        Dim Image_TT As Integer
        Dim Image_TW As Integer
        Dim Image_TH As Integer
        Dim SpaceTotal As Integer

        ' Hotspots are rebuilt from scratch on each call so they match the latest rendering.
        m_objHotSpot.Clear()

        If m_eOutputType = DesignOutputType.DesignOutputPageBuild Then
            If bDesignTime And (m_DesignWidth > 0) Then
                If m_Bitmap Is Nothing Then
                    m_Bitmap = New Bitmap(m_DesignWidth, m_DesignHeight)
                End If
                G = Graphics.FromImage(m_Bitmap)
                G.Clear(Color.White)
            Else
                G = grObj
                If bDesignTime Then
                    grObj.Clear(Color.White)
                End If
            End If
            OM = G.PageUnit
            ' Pixel page units match the DPI-based pixel coordinates computed below.
            G.PageUnit = GraphicsUnit.Pixel
        End If

        For Each xy In New DesignInvoiceObjType() {DesignInvoiceObjType.DesignInvObjFrame, DesignInvoiceObjType.DesignInvObjImage, DesignInvoiceObjType.DesignInvObjBody, DesignInvoiceObjType.DesignInvObjLabel, DesignInvoiceObjType.DesignInvObjField, DesignInvoiceObjType.DesignInvObjLine}
            For i = 0 To ItemCount - 1
                F = m_objProp.Item(i)
                If F.ObjType = xy And (F.FieldName = IndFieldToDraw Or IndFieldToDraw.Length = 0) Then
                    X = 0
                    y = 0
                    w = 0
                    h = 0
                    X2 = 0
                    Y2 = 0
                    Image_TL = 0
                    Image_TT = 0
                    Image_TW = 0
                    Image_TH = 0
                    SpaceTotal = 0
                    ' Outside page-build mode the coordinates stay zero and no case below draws
                    ' anything.
                    If m_eOutputType = DesignOutputType.DesignOutputPageBuild Then
                        'need to account for dpiy and dpix
                        X = F.X / 100 * G.DpiX
                        y = F.y / 100 * G.DpiY
                        w = F.width / 100 * G.DpiX
                        h = F.height / 100 * G.DpiY
                        X2 = F.X2 / 100 * G.DpiX
                        Y2 = F.Y2 / 100 * G.DpiY
                        Image_TL = F.ImageTrimLeft
                        Image_TT = F.ImageTrimTop
                        Image_TW = F.ImageTrimWidth
                        Image_TH = F.ImagetrimHeight
                        SpaceTotal = F.TextSpacing / 100 * G.DpiX
                    End If

                    Select Case F.ObjType
                        Case DesignInvoiceObjType.DesignInvObjFrame
                            Select Case m_eOutputType
                                Case DesignOutputType.DesignOutputPageBuild
                                    'need to get offsets etc correct for the output device
                                    Select Case F.frameStyle
                                        Case DesignInvFrameStyle.DesignInvFrameNone
                                            m_objPageBuild.DrawRectangle(F.ForeColor, F.BackColor, X, y, w, h, 0, False)
                                        Case DesignInvFrameStyle.DesignInvFrameSquare
                                            m_objPageBuild.DrawRectangle(F.ForeColor, F.BackColor, X, y, w, h, F.FrameWidth, True)
                                        Case DesignInvFrameStyle.DesignInvFrameRound
                                            m_objPageBuild.DrawRoundRectangle(F.ForeColor, F.BackColor, X, y, w, h, F.FrameWidth)
                                    End Select

                                    ' The selected element gets a centre handle for moving and one
                                    ' at each edge midpoint for resizing, all in pixels.
                                    If bDesignTime Then
                                        If i = Selected Then
                                            Dim Hp As New HotSpotStruct
                                            Hp.X = X + w / 2
                                            Hp.y = y + h / 2
                                            Hp.DragType = HotSpotDragType.HSDItem
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X
                                            Hp.y = y + h / 2
                                            Hp.DragType = HotSpotDragType.HSDLeft
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X + w / 2
                                            Hp.y = y
                                            Hp.DragType = HotSpotDragType.HSDTop
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X + w
                                            Hp.y = y + h / 2
                                            Hp.DragType = HotSpotDragType.HSDRight
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X + w / 2
                                            Hp.y = y + h
                                            Hp.DragType = HotSpotDragType.HSDBottom
                                            m_objHotSpot.Add(Hp)
                                        End If
                                    End If
                            End Select
                        Case DesignInvoiceObjType.DesignInvObjLabel
                            Select Case m_eOutputType
                                Case DesignOutputType.DesignOutputPageBuild
                                    Select Case F.frameStyle
                                        Case DesignInvFrameStyle.DesignInvFrameNone
                                            m_objPageBuild.DrawRectangle(F.ForeColor, F.BackColor, X, y, w, h, 0, False)
                                        Case DesignInvFrameStyle.DesignInvFrameSquare
                                            m_objPageBuild.DrawRectangle(F.ForeColor, F.BackColor, X, y, w, h, F.FrameWidth, True)
                                        Case DesignInvFrameStyle.DesignInvFrameRound
                                            m_objPageBuild.DrawRoundRectangle(F.ForeColor, F.BackColor, X, y, w, h, F.FrameWidth)
                                    End Select

                                    Dim fa As IDocumentPageBuild.FontAlign
                                    If F.LabelAlign = DesignInvAlign.DesignInvAlignLeft Then
                                        fa = IDocumentPageBuild.FontAlign.eLeft
                                    ElseIf F.LabelAlign = DesignInvAlign.DesignInvAlignRight Then
                                        fa = IDocumentPageBuild.FontAlign.eRight
                                    ElseIf F.LabelAlign = DesignInvAlign.DesignInvAlignCenter Then
                                        fa = IDocumentPageBuild.FontAlign.eCenter
                                    End If
                                    m_objPageBuild.DrawText(F.LabelText, X, y, w, h, F.FontColor, F.FontSize, F.FontName, F.FontBold, F.FontItalic, F.FontUnderline, fa, IDocumentPageBuild.VerticalAlign.eCenter, F.WrapText)

                                    If bDesignTime Then
                                        If i = Selected Then
                                            Dim Hp As New HotSpotStruct
                                            Hp.X = X + w / 2
                                            Hp.y = y + h / 2
                                            Hp.DragType = HotSpotDragType.HSDItem
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X
                                            Hp.y = y + h / 2
                                            Hp.DragType = HotSpotDragType.HSDLeft
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X + w / 2
                                            Hp.y = y
                                            Hp.DragType = HotSpotDragType.HSDTop
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X + w
                                            Hp.y = y + h / 2
                                            Hp.DragType = HotSpotDragType.HSDRight
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X + w / 2
                                            Hp.y = y + h
                                            Hp.DragType = HotSpotDragType.HSDBottom
                                            m_objHotSpot.Add(Hp)
                                        End If
                                    End If
                            End Select
                        Case DesignInvoiceObjType.DesignInvObjImage
                            Select Case m_eOutputType
                                Case DesignOutputType.DesignOutputPageBuild
                                    m_objPageBuild.DrawImage(F.ImageObj, X, y, w, h, Image_TL, Image_TT, Image_TW, Image_TH)
                                    If bDesignTime Then
                                        If i = Selected Then
                                            Dim Hp As New HotSpotStruct
                                            Hp.X = X + w / 2
                                            Hp.y = y + h / 2
                                            Hp.DragType = HotSpotDragType.HSDItem
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X
                                            Hp.y = y + h / 2
                                            Hp.DragType = HotSpotDragType.HSDLeft
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X + w / 2
                                            Hp.y = y
                                            Hp.DragType = HotSpotDragType.HSDTop
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X + w
                                            Hp.y = y + h / 2
                                            Hp.DragType = HotSpotDragType.HSDRight
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X + w / 2
                                            Hp.y = y + h
                                            Hp.DragType = HotSpotDragType.HSDBottom
                                            m_objHotSpot.Add(Hp)
                                        End If
                                    End If
                            End Select
                        Case DesignInvoiceObjType.DesignInvObjField
                            If F.Visible Then
                                Select Case m_eOutputType
                                    Case DesignOutputType.DesignOutputPageBuild
                                        If Not F.CanGrow Then
                                            Select Case F.frameStyle
                                                Case DesignInvFrameStyle.DesignInvFrameNone
                                                    m_objPageBuild.DrawRectangle(F.ForeColor, F.BackColor, X, y, w, h, 0, False)
                                                ' Fields draw a round frame as square.
                                                Case DesignInvFrameStyle.DesignInvFrameSquare, DesignInvFrameStyle.DesignInvFrameRound
                                                    m_objPageBuild.DrawRectangle(F.ForeColor, F.BackColor, X, y, w, h, F.FrameWidth, True)
                                            End Select
                                            Dim fa As IDocumentPageBuild.FontAlign
                                            If F.LabelAlign = DesignInvAlign.DesignInvAlignLeft Then
                                                fa = IDocumentPageBuild.FontAlign.eLeft
                                            ElseIf F.LabelAlign = DesignInvAlign.DesignInvAlignRight Then
                                                fa = IDocumentPageBuild.FontAlign.eRight
                                            ElseIf F.LabelAlign = DesignInvAlign.DesignInvAlignCenter Then
                                                fa = IDocumentPageBuild.FontAlign.eCenter
                                            End If
                                            m_objPageBuild.DrawText(F.LabelText, X, y, w, h, F.FontColor, F.FontSize, F.FontName, F.FontBold, F.FontItalic, F.FontUnderline, fa, IDocumentPageBuild.VerticalAlign.eTop, F.WrapText)
                                        Else
                                            'Output text growing field of specified width with no border
                                            Dim t As Integer = y
                                            ' g here is the local G, since Visual Basic names are
                                            ' case-insensitive. An empty text is replaced by a
                                            ' space so at least one band is drawn.
                                            Dim s As String = F.LabelText
                                            Dim sz As SizeF = g.MeasureString("X", New Font(F.FontName, F.FontSize, FontStyle.Regular, GraphicsUnit.Point))
                                            Dim doit As Boolean = True
                                            If s.Length = 0 Then s = " "
                                            Try
                                                While Len(s)
                                                    'Draw rectangle so size grows
                                                    m_objPageBuild.DrawRectangle(F.ForeColor, F.BackColor, X, t, w, sz.Height, 0, True)
                                                    ' The top border is drawn with the first band only;
                                                    ' each band adds its side borders, and the bottom
                                                    ' border is drawn once after the loop.
                                                    If doit Then
                                                        If F.frameStyle <> DesignInvFrameStyle.DesignInvFrameNone Then
                                                            m_objPageBuild.DrawLine(F.ForeColor, X, t, X + w, t, F.FrameWidth)
                                                        End If
                                                        doit = False
                                                    End If

                                                    If F.frameStyle <> DesignInvFrameStyle.DesignInvFrameNone Then
                                                        m_objPageBuild.DrawLine(F.ForeColor, X, t, X, t + sz.Height, F.FrameWidth)
                                                        m_objPageBuild.DrawLine(F.ForeColor, X + w, t, X + w, t + sz.Height, F.FrameWidth)
                                                    End If
                                                    s = OutputText(m_objPageBuild, g, F.LabelAlign, X / g.DpiX * 100, t / g.DpiY * 100, w / g.DpiX * 100, F.FontName, F.FontSize, F.FontBold, F.FontItalic, F.FontUnderline, F.FontColor, s, SpaceTotal / g.DpiX * 100, sz.Height / g.DpiY * 100)
                                                    ' The test comes after drawing, so the line that
                                                    ' crosses the bottom is still drawn. Example: h of
                                                    ' 48 px with 19 px lines draws lines at 0, 19 and
                                                    ' 38, then stops because 38 plus 19 is past 49.
                                                    If t + sz.Height > y + h + 1 Then 'exceeded allowed height
                                                        Exit While
                                                    End If
                                                    'Missing if we have moved down by the line height already then technically
                                                    'The rectangle below was possibly drawn so do not add to the collective height
                                                    If s.Length > 0 Then
                                                        ' t only advances while text remains, so the bottom
                                                        ' border lands directly under the last drawn line.
                                                        t = t + sz.Height
                                                    End If
                                                End While
                                                If F.frameStyle <> DesignInvFrameStyle.DesignInvFrameNone Then
                                                    'See if we should draw the terminating line on the bottom
                                                    m_objPageBuild.DrawLine(F.ForeColor, X, t + sz.Height, X + w, t + sz.Height, F.FrameWidth)
                                                End If
                                            Catch ex As Exception
                                                ShowMessageBox("Error drawing label: " & ex.Message, MsgBoxStyle.Critical, "Error")
                                                ShowMessageBox(s, MsgBoxStyle.OkOnly, Nothing)
                                            End Try
                                        End If

                                        ' Add the hotspot for the line
                                        If bDesignTime Then
                                            ' Short blue marks at each corner show the field's box
                                            ' at design time, even for fields that grow.
                                            m_objPageBuild.DrawLine(ColorTranslator.ToWin32(Color.Blue), X, y + 6, X, y, 1)
                                            m_objPageBuild.DrawLine(ColorTranslator.ToWin32(Color.Blue), X, y, X + 6, y, 1)

                                            m_objPageBuild.DrawLine(ColorTranslator.ToWin32(Color.Blue), X, y + h - 6, X, y + h, 1)
                                            m_objPageBuild.DrawLine(ColorTranslator.ToWin32(Color.Blue), X, y + h, X + 6, y + h, 1)

                                            m_objPageBuild.DrawLine(ColorTranslator.ToWin32(Color.Blue), X + w, y + 6, X + w, y, 1)
                                            m_objPageBuild.DrawLine(ColorTranslator.ToWin32(Color.Blue), X + w, y, X + w - 6, y, 1)

                                            m_objPageBuild.DrawLine(ColorTranslator.ToWin32(Color.Blue), X + w, y + h - 6, X + w, y + h, 1)
                                            m_objPageBuild.DrawLine(ColorTranslator.ToWin32(Color.Blue), X + w, y + h, X + w - 6, y + h, 1)
                                            If i = Selected Then
                                                Dim Hp As New HotSpotStruct
                                                Hp.X = X + w / 2
                                                Hp.y = y + h / 2
                                                Hp.DragType = HotSpotDragType.HSDItem
                                                m_objHotSpot.Add(Hp)
                                                Hp = New HotSpotStruct
                                                Hp.X = X
                                                Hp.y = y + h / 2
                                                Hp.DragType = HotSpotDragType.HSDLeft
                                                m_objHotSpot.Add(Hp)
                                                Hp = New HotSpotStruct
                                                Hp.X = X + w / 2
                                                Hp.y = y
                                                Hp.DragType = HotSpotDragType.HSDTop
                                                m_objHotSpot.Add(Hp)
                                                Hp = New HotSpotStruct
                                                Hp.X = X + w
                                                Hp.y = y + h / 2
                                                Hp.DragType = HotSpotDragType.HSDRight
                                                m_objHotSpot.Add(Hp)
                                                Hp = New HotSpotStruct
                                                Hp.X = X + w / 2
                                                Hp.y = y + h
                                                Hp.DragType = HotSpotDragType.HSDBottom
                                                m_objHotSpot.Add(Hp)
                                            End If
                                        End If
                                End Select
                            End If
                        Case DesignInvoiceObjType.DesignInvObjBody
                            If F.Visible Then
                                Select Case m_eOutputType
                                    Case DesignOutputType.DesignOutputPageBuild
                                        ' Without the form-wide grow switch a framed body is one
                                        ' rectangle; with it, bands one line high are stacked
                                        ' while they fit inside h. Example: h of 100 px with 25 px
                                        ' lines draws four bands and closes at y+100; 30 px lines
                                        ' draw three and close at y+90.
                                        If F.frameStyle <> DesignInvFrameStyle.DesignInvFrameNone Then
                                            If Not m_CanGrow Then
                                                m_objPageBuild.DrawRectangle(F.ForeColor, F.BackColor, X, y, w, h, F.FrameWidth, True)
                                            Else
                                                'Output empty rectangle that grows down to specified height with no linespacing
                                                'resulting height should be no more than height passed in
                                                Dim t As Integer = y
                                                Dim lh As Integer = Me.LineHeight(F.FieldName, g) / 100 * g.DpiY
                                                Dim dI As Boolean = True
                                                Try
                                                    While t + lh <= y + h
                                                        m_objPageBuild.DrawRectangle(F.ForeColor, F.BackColor, X, t, w, lh, 0, True)
                                                        If dI Then
                                                            m_objPageBuild.DrawLine(F.ForeColor, X, t, X + w, t, F.FrameWidth)
                                                            dI = False
                                                        End If
                                                        m_objPageBuild.DrawLine(F.ForeColor, X, t, X, t + lh, F.FrameWidth)

                                                        m_objPageBuild.DrawLine(F.ForeColor, X + w, t, X + w, t + lh, F.FrameWidth)
                                                        t = t + lh
                                                    End While
                                                    'To draw it on the bottom
                                                    m_objPageBuild.DrawLine(F.ForeColor, X, t, X + w, t, F.FrameWidth)
                                                Catch ex As Exception
                                                    ShowMessageBox("Error drawing body frame: " & ex.Message, MsgBoxStyle.Critical, "Error")
                                                End Try
                                            End If
                                        End If

                                        If bDesignTime Then
                                            Dim x1 As Integer
                                            ' Separators start at the second column, since the
                                            ' first column's left edge is the body edge; Left is
                                            ' in hundredths and converted to pixels here.
                                            For x1 = 1 To F.Body.Count - 1
                                                If F.Body(x1).Visible Then
                                                    m_objPageBuild.DrawLine(ColorTranslator.ToWin32(Color.Gray), F.Body(x1).Left / 100 * g.DpiX, y, F.Body(x1).Left / 100 * g.DpiX, y + h, 1)
                                                End If
                                            Next

                                            For Each C As BodyStruct In F.Body
                                                If C.Visible Then
                                                    m_objPageBuild.DrawText(C.FieldName, C.Left / 100 * g.DpiX, y, C.width / 100 * g.DpiX, 100, ColorTranslator.ToWin32(Color.Gray), 8, "Arial", False, False, False, IDocumentPageBuild.FontAlign.eCenter, IDocumentPageBuild.VerticalAlign.eTop, False)
                                                End If
                                            Next
                                        End If
                                        ' Bodies get top, bottom and left handles plus one at each
                                        ' visible column's right edge tagged with the column
                                        ' index; the body's width comes from its columns through
                                        ' CalcBody, so there is no right handle of its own.
                                        If bDesignTime Then
                                            If i = Selected Then
                                                Dim Hp As New HotSpotStruct
                                                Hp.X = X + w / 2
                                                Hp.y = y
                                                Hp.DragType = HotSpotDragType.HSDTop
                                                m_objHotSpot.Add(Hp)
                                                Hp = New HotSpotStruct
                                                Hp.X = X + w / 2
                                                Hp.y = y + h
                                                Hp.DragType = HotSpotDragType.HSDBottom
                                                m_objHotSpot.Add(Hp)
                                                Hp = New HotSpotStruct
                                                Hp.X = X
                                                Hp.y = y + h / 2
                                                Hp.DragType = HotSpotDragType.HSDLeft
                                                m_objHotSpot.Add(Hp)
                                                Dim t As Short
                                                For t = 0 To F.Body.Count - 1
                                                    With F.Body(t)
                                                        If .Visible Then
                                                            Hp = New HotSpotStruct
                                                            Hp.X = CInt(.Left / 100 * g.DpiX) + CInt(.width / 100 * g.DpiX)
                                                            Hp.y = y + h / 2
                                                            Hp.Ref = t
                                                            Hp.DragType = HotSpotDragType.HSDLeftRight
                                                            m_objHotSpot.Add(Hp)
                                                        End If
                                                    End With
                                                Next
                                            End If
                                        End If
                                End Select
                            End If
                        Case DesignInvoiceObjType.DesignInvObjLine
                            Select Case m_eOutputType
                                Case DesignOutputType.DesignOutputPageBuild
                                    ' Draw the line but you need to create lines for hotspots
                                    m_objPageBuild.DrawLine(F.ForeColor, X, y, X2, Y2, F.FrameWidth)

                                    ' Add the hotspot for the line
                                    If bDesignTime Then
                                        ' Handles sit at the midpoint for moving and at the start
                                        ' and end of the line for moving either end.
                                        If i = Selected Then
                                            ' Add the middle item hot spot so the line can be moved.
                                            Dim Hp As New HotSpotStruct
                                            Hp = New HotSpotStruct
                                            Hp.X = X + (X2 - X) / 2
                                            Hp.y = y + (Y2 - y) / 2
                                            Hp.DragType = HotSpotDragType.HSDItem
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X
                                            Hp.y = y
                                            ' Add hot spot line to line move the start. 0,0 to line end
                                            Hp.DragType = HotSpotDragType.HSDLineStart
                                            m_objHotSpot.Add(Hp)
                                            Hp = New HotSpotStruct
                                            Hp.X = X2
                                            Hp.y = Y2
                                            ' Add hot spot line to line move the end. Loc start to end hot spot
                                            Hp.DragType = HotSpotDragType.HSDLineEnd
                                            m_objHotSpot.Add(Hp)
                                        End If
                                    End If
                            End Select
                    End Select
                End If
            Next
        Next
        If bDesignTime Then
            'If the design time is currently displaying the ruler arrangement 
            'being done in this class then don't show.
            If m_DesignWidth > 0 Then
                ' Flushes the page builder, draws its page into the bitmap graphics, copies the
                ' bitmap to grObj and paints the hotspots and header marker on top, so the handles
                ' never enter the cached image.
                m_objPageBuild.NewPage()
                m_objPageBuild(1).Draw(G, 0)
                grObj.DrawImage(m_Bitmap, 0, 0)
                Me.DrawHotSpots(grObj)
                'Show message of the development space
                If HeaderPosition > 0 Then
                    ' HeaderPosition is in hundredths, converted to grObj pixels for the gray
                    ' marker.
                    Dim i1 As Integer = HeaderPosition / 100 * grObj.DpiY
                    grObj.DrawLine(New Pen(Brushes.Gray), 0, i1, m_Bitmap.Width, i1)
                End If
                G.Dispose() 'Warning what if it is m_bitmap and we have already disposed it?
            End If
        Else
            If m_eOutputType = DesignOutputType.DesignOutputPageBuild Then
                G.PageUnit = OM
            End If
        End If

    End Sub

    ''' <summary>
    ''' Paints a 10 by 10 red square centred on each hotspot.
    ''' </summary>
    Private Sub DrawHotSpots(ByVal g As Graphics)
        For Each H As HotSpotStruct In m_objHotSpot
            g.FillRectangle(Brushes.Red, H.X - 5, H.y - 5, 10, 10)
        Next
    End Sub

    ''' <summary>
    ''' Draws the XOR outline for the current drag: a vertical line at the dragged column's right
    ''' edge, the line itself, or the element's box. Drawing the same outline again erases it. G is
    ''' only used for the panel's DPI.
    ''' </summary>
    Public Sub DrawDragRect(ByRef obj As Windows.Forms.Panel, ByRef action As HotSpotDragType)
        If Selected = -1 Then Exit Sub
        Dim F As PropertyStruct = m_objProp.Item(Selected)
        Dim G As Graphics = obj.CreateGraphics()
        Dim X As Integer = F.X / 100 * G.DpiX
        Dim y As Integer = F.y / 100 * G.DpiY
        Dim w As Integer = F.width / 100 * G.DpiX
        Dim h As Integer = F.height / 100 * G.DpiY
        Dim X2 As Integer = F.X2 / 100 * G.DpiX
        Dim Y2 As Integer = F.Y2 / 100 * G.DpiY

        If action = HotSpotDragType.HSDLeftRight Then
            DrawRubberLine(obj, (F.Body.Item(m_iDragRef).Left + F.Body.Item(m_iDragRef).width) / 100 * G.DpiX, y, (F.Body.Item(m_iDragRef).Left + F.Body.Item(m_iDragRef).width) / 100 * G.DpiX, y + h)
        Else
            If F.ObjType = DesignInvoiceObjType.DesignInvObjLine Then
                DrawRubberLine(obj, X, y, X2, Y2)
            Else
                DrawRubberband(obj, X, y, w, h)
            End If
        End If
        G.Dispose()
        G = Nothing

        F = Nothing
    End Sub

    ''' <summary>
    ''' PointToScreen is resolved late-bound under Option Strict Off; reversible drawing works in
    ''' screen coordinates, so both ends are converted first.
    ''' </summary>
    Private Sub DrawRubberLine(ByRef obj As Object, ByRef x As Integer, ByRef y As Integer, ByRef x2 As Integer, ByRef y2 As Integer)
        Dim P2 As New Point
        Dim P3 As New Point
        P2 = obj.PointToScreen(New Point(x, y))
        P3 = obj.PointToScreen(New Point(x2, y2))
        Windows.Forms.ControlPaint.DrawReversibleLine(P2, P3, Color.Black)
    End Sub

    Private Sub DrawRubberband(ByRef obj As Object, ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer)
        Dim ptLoc As Point
        Dim rect As Rectangle
        ptLoc = obj.PointToScreen(New Point(x, y))
        rect = New Rectangle(ptLoc.X, ptLoc.Y, w, h)
        Windows.Forms.ControlPaint.DrawReversibleFrame(rect, Color.Black, Windows.Forms.FrameStyle.Dashed)
    End Sub

    ''' <summary>
    ''' Returns the type of the first hotspot whose 12-pixel square contains the point, in the order
    ''' Draw added them, or HSDNone. The coordinates must be in the same pixels Draw used.
    ''' </summary>
    Public Function DragAction(ByRef X As Integer, ByRef y As Integer) As HotSpotDragType
        DragAction = HotSpotDragType.HSDNone
        For Each H As HotSpotStruct In m_objHotSpot
            With H
                If X > .X - 6 And X < .X + 6 And y > .y - 6 And y < .y + 6 Then
                    DragAction = H.DragType
                    If DragAction = HotSpotDragType.HSDLeftRight Then m_iDragRef = .Ref
                    Exit For
                End If
            End With
        Next
    End Function

    ''' <summary>
    ''' Applies one drag step in element units: a move centres the element on the point, edge drags
    ''' resize with a 10-unit minimum, line drags move one end, and column drags set the column
    ''' width. Moves and right or bottom drags keep non-line elements within 0 to 800 by 0 to 1050.
    ''' Any runtime error, such as having no selection, ends the step silently.
    ''' </summary>
    Public Sub DoDrag(ByRef action As HotSpotDragType, ByRef X As Integer, ByRef y As Integer, ByVal RetainAspect As Boolean)
        On Error GoTo L0
        If action = HotSpotDragType.HSDItem Then
            With m_objProp.Item(Selected)
                If .ObjType = DesignInvoiceObjType.DesignInvObjLine Then
                    ' Lines keep their direction and length around the new centre. Example:
                    ' (100,100)-(300,200) dragged to (500,500) becomes (400,450)-(600,550).
                    Dim NX As Integer = X - (.X2 - .X) / 2
                    Dim Ny As Integer = y - (.Y2 - .y) / 2
                    Dim NX2 As Integer = X + (.X2 - .X) / 2
                    Dim NY2 As Integer = y + (.Y2 - .y) / 2
                    .X = NX
                    .y = Ny
                    .X2 = NX2
                    .Y2 = NY2
                Else
                    .X = X - .width / 2
                    .y = y - .height / 2
                    If .X < 0 Then .X = 0
                    If .y < 0 Then .y = 0
                    ' Example: a width of 200 dropped at X=750 centres at 650, whose right edge at
                    ' 850 pulls X back to 600.
                    If .X + .width > 800 Then .X = 800 - .width
                    If .y + .height > 1050 Then .y = 1050 - .height
                End If
            End With
        ElseIf action = HotSpotDragType.HSDRight Then
            With m_objProp.Item(Selected)
                .width = X - .X
                If .width < 10 Then .width = 10
                If .X + .width > 800 Then .width = 800 - .X
                If RetainAspect And .ObjType = DesignInvoiceObjType.DesignInvObjImage Then
                    ' The aspect ratio follows the bitmap: a 400 by 200 image set to width 300
                    ' gets height 150.
                    .height = .width * (.ImageObj.Height / .ImageObj.Width)
                    If .y + .height > 1050 Then .height = 1050 - .y
                End If
            End With
        ElseIf action = HotSpotDragType.HSDLeft Then
            With m_objProp.Item(Selected)
                If X < 0 Then X = 0
                ' The right edge stays put: moving the left edge from 100 to 80 adds 20 to the
                ' width.
                .width = .width + (.X - X)
                .X = X
                If .width < 10 Then .width = 10
                If RetainAspect And .ObjType = DesignInvoiceObjType.DesignInvObjImage Then
                    .height = .width * (.ImageObj.Height / .ImageObj.Width)
                    If .y + .height > 1050 Then .height = 1050 - .y
                End If
                If .ObjType = DesignInvoiceObjType.DesignInvObjBody Then
                    CalcBody(.FieldName)
                End If
            End With
        ElseIf action = HotSpotDragType.HSDBottom Then
            With m_objProp.Item(Selected)
                .height = y - .y
                If .height < 10 Then .height = 10
                If .y + .height > 1050 Then .height = 1050 - .y
                If RetainAspect And .ObjType = DesignInvoiceObjType.DesignInvObjImage Then
                    .width = .height * (.ImageObj.Width / .ImageObj.Height)
                    If .X + .width > 800 Then .width = 800 - .X
                End If
            End With
        ElseIf action = HotSpotDragType.HSDTop Then
            With m_objProp.Item(Selected)
                If y < 0 Then y = 0
                .height = .height + (.y - y)
                .y = y
                If .height < 10 Then .height = 10
                If RetainAspect And .ObjType = DesignInvoiceObjType.DesignInvObjImage Then
                    .width = .height * (.ImageObj.Width / .ImageObj.Height)
                    If .X + .width > 800 Then .width = 800 - .X
                End If
            End With
        ElseIf action = HotSpotDragType.HSDLineStart Then
            With m_objProp.Item(Selected)
                If X < 0 Then X = 0
                If y < 0 Then y = 0
                If X > 800 Then X = 800
                If y > 1050 Then y = 1050
                .X = X
                .y = y
            End With
        ElseIf action = HotSpotDragType.HSDLineEnd Then
            With m_objProp.Item(Selected)
                If X < 0 Then X = 0
                If y < 0 Then y = 0
                If X > 800 Then X = 800
                If y > 1050 Then y = 1050
                .X2 = X
                .Y2 = y
            End With
        ElseIf action = HotSpotDragType.HSDLeftRight Then
            ' CalcBody is not called here; Snap calls it for bodies.
            With m_objProp.Item(Selected).Body.Item(m_iDragRef)
                Dim w As Integer = X - .Left
                If w < 10 Then w = 10
                .width = w
            End With
        End If
        Exit Sub

L0:
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Pulls the selected element's edges, and a dragged column edge, onto a 6.25-unit grid when
    ''' they lie strictly between 4 below and 3 above a grid line. Example: X=101 lies inside 96 to
    ''' 103 around 100, so it becomes 100. Grid values are stored into Integers and so rounded.
    ''' </summary>
    Public Sub Snap(ByRef action As HotSpotDragType)
        On Error GoTo L0
        With m_objProp.Item(Selected)
            Dim x As Single
            For x = 0 To 800 Step 6.25
                If .X > x - 4 And .X < x + 3 Then
                    .X = x
                End If
                If .ObjType = DesignInvoiceObjType.DesignInvObjLine Then
                    ' Line object so need to do for X2
                    If .X2 > x - 4 And .X2 < x + 3 Then
                        .X2 = x
                    End If
                Else
                    If .X + .width > x - 4 And .X + .width < x + 3 Then
                        .width = x - .X
                    End If
                End If
                ' The dragged column's right edge is snapped only during a column drag.
                If .ObjType = DesignInvoiceObjType.DesignInvObjBody And action = HotSpotDragType.HSDLeftRight Then
                    With .Body.Item(m_iDragRef)
                        If .Left + .width > x - 4 And .Left + .width < x + 3 Then
                            .width = x - .Left
                        End If
                    End With
                End If
            Next
            Dim y As Single
            For y = 0 To 1050 Step 6.25
                If .y > y - 4 And .y < y + 3 Then
                    .y = y
                End If
                If .ObjType = DesignInvoiceObjType.DesignInvObjLine Then
                    If .Y2 > y - 4 And .Y2 < y + 3 Then
                        .Y2 = y
                    End If
                Else
                    If .y + .height > y - 4 And .y + .height < y + 3 Then
                        .height = y - .y
                    End If
                End If
            Next
            ' Bodies are re-laid so column positions and width follow the snapped edges.
            If .ObjType = DesignInvoiceObjType.DesignInvObjBody Then
                CalcBody(.FieldName)
            End If
        End With
        Exit Sub

L0:
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Nudges the selected element or one of its edges by one unit, a hundredth of an inch, with no
    ''' bounds check; errors are ignored.
    ''' </summary>
    Public Sub Adjust(ByVal Direction As AdjustDirection, ByVal Mode As AdjustMode)
        Try
            If Selected = -1 Then Exit Sub
            With m_objProp.Item(Selected)
                Select Case Mode
                    Case AdjustMode.AdjustObject
                        Select Case Direction
                            Case AdjustDirection.AdjustDown
                                'Down
                                .y += 1
                            Case AdjustDirection.AdjustLeft
                                'Left
                                .X -= 1
                            Case AdjustDirection.AdjustRight
                                'Right
                                .X += 1
                            Case AdjustDirection.AdjustUp
                                'Up
                                .y -= 1
                        End Select
                    Case AdjustMode.AdjustBorder
                        Select Case Direction
                            Case AdjustDirection.AdjustDown
                                'Down
                                .height += 1
                            Case AdjustDirection.AdjustLeft
                                'Left
                                .width -= 1
                            Case AdjustDirection.AdjustRight
                                'Right
                                .width += 1
                            Case AdjustDirection.AdjustUp
                                'Up
                                .height -= 1
                        End Select
                End Select
                If .ObjType = DesignInvoiceObjType.DesignInvObjBody Then
                    CalcBody(.FieldName)
                End If
            End With
        Catch ex As Exception
            'Ignore for now
        End Try
    End Sub

    ''' <summary>
    ''' Converts the logical position and size through the output's device context with LPtoDP,
    ''' treating both as points, then draws with a Graphics when one can be had, falling back to the
    ''' late-bound PaintPicture and restoring the scale and map modes afterwards.
    ''' </summary>
    Public Sub ImageDraw(ByRef objOutput As Object, ByRef Image As Image, ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer)
        Dim DC As Integer = CInt(objOutput.hDC)
        Dim p(2) As POINTAPI
        p(0).X = x
        p(0).y = y
        p(1).X = w
        p(1).y = h
        Dim Zero As Integer = LPtoDP(DC, p(0), 2)
        Dim g As Graphics = Nothing
        If objOutput.GetType.Name = "Graphics" Then
            g = objOutput
        Else
            Try
                g = objOutput.CreateGraphics
            Catch ex As Exception
                'Don't have a graphics object so maybe a canvas
            End Try
        End If
        If g IsNot Nothing Then
            g.DrawImage(Image, p(0).X, p(0).y, p(1).X, p(1).y)
            g.Dispose()
            g = Nothing
            Exit Sub
        End If
        Try
            Dim HMap As Integer = GetMapMode(DC)
            Dim SM As Short = objOutput.ScaleMode
            objOutput.PaintPicture(Image, CSng(p(0).X), CSng(p(0).y), CSng(p(1).X), CSng(p(1).y))
            'Reinstate original values
            objOutput.ScaleMode = SM
            Zero = SetMapMode(DC, HMap)
        Catch ex As Exception
            'Do nothing just means we get faulted somehow
        End Try
    End Sub

    ''' <summary>
    ''' Renders the current form once to the chosen printer through a fresh page builder, with pixel
    ''' units on the preview library's measurement graphics, then prints through preview or directly
    ''' as PrintSampleDirect says. The caller's output type is restored even when no printer is
    ''' chosen.
    ''' </summary>
    Public Sub PrintSample()
        Dim m_o As IDocumentPageBuild = New DocumentPageBuild
        Dim ot As DesignOutputType = Me.OutputType
        OutputType = DesignOutputType.DesignOutputPageBuild
        If m_o.SelectPrinter("", 1, True) Then
            Dim G As Graphics = C1.C1Preview.C1PrintDocument.MeasurementGraphics
            Dim u As GraphicsUnit = G.PageUnit
            G.PageUnit = GraphicsUnit.Pixel
            Draw(m_o, G, False)
            m_o.NewPage()
            G.PageUnit = u
            If Not m_PrintSampleDirect Then
                m_o.PrintDocument()
            Else
                m_o.PrintDocumentDirect("", False)
            End If
        End If
        OutputType = ot
    End Sub

    Public Property FrameStyle() As DesignInvFrameStyle
        Get
            Return m_objProp.Item(Selected).frameStyle
        End Get
        Set(ByVal Value As DesignInvFrameStyle)
            m_objProp.Item(Selected).frameStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' AdjustObject moves the element; AdjustBorder changes its width or height.
    ''' </summary>
    Enum AdjustMode
        AdjustObject
        AdjustBorder
    End Enum
    Enum AdjustDirection
        AdjustUp
        AdjustDown
        AdjustLeft
        AdjustRight
    End Enum

    Public Property PrintSampleDirect() As Boolean
        Get
            PrintSampleDirect = m_PrintSampleDirect
        End Get
        Set(ByVal Value As Boolean)
            m_PrintSampleDirect = Value
        End Set
    End Property

    ''' <summary>
    ''' Per-element grow flag; EnableCanGrow is the separate form-wide switch.
    ''' </summary>
    Public Property CanGrow() As Boolean
        Get
            If Selected = -1 Then Exit Property
            Return m_objProp(Selected).CanGrow
        End Get
        Set(ByVal value As Boolean)
            m_objProp(Selected).CanGrow = value
        End Set
    End Property

    Public Sub EnableCanGrow()
        ' One-way: nothing in this class turns the switch back off.
        m_CanGrow = True
    End Sub

    ''' <summary>
    ''' A class, so list items are references: assignments such as m_objProp(Selected).X = value
    ''' change the stored element itself, and locals taken from the list read it live. Positions and
    ''' sizes are in hundredths of an inch.
    ''' </summary>
    Public Class PropertyStruct
        Public ObjType As DesignInvoiceObjType
        Public X As Integer
        Public y As Integer
        Public width As Integer
        Public height As Integer
        ''' <summary>
        ''' End point, used only by lines.
        ''' </summary>
        Public X2 As Integer
        Public Y2 As Integer
        Public FieldName As String
        Public LabelText As String
        Public LabelAlign As DesignInvAlign
        Public FontName As String
        Public FontSize As Short
        Public FontBold As Boolean
        Public FontItalic As Boolean
        Public FontUnderline As Boolean
        Public FontColor As Integer
        Public ForeColor As Integer
        Public BackColor As Integer
        ''' <summary>
        ''' Bitmap loaded by AddImage; ImageFile is its bare name in the application data folder.
        ''' </summary>
        Public ImageObj As System.Drawing.Image
        Public ImageFile As String
        Public frameStyle As DesignInvFrameStyle
        Public FrameWidth As Short
        Public Visible As Boolean
        ''' <summary>
        ''' Per-character advance in hundredths; OutputText only spaces characters when it is
        ''' nonzero.
        ''' </summary>
        Public TextSpacing As Integer
        Public ImageTrimTop As Integer
        Public ImageTrimLeft As Integer
        Public ImageTrimWidth As Integer
        Public ImagetrimHeight As Integer
        Public Duplicated As Boolean
        Public CanGrow As Boolean
        Public Group As String = ""
        Public LineSpacing As Integer = 0
        ''' <summary>
        ''' Column list, created by AddBody; Nothing for the other types.
        ''' </summary>
        Public Body As System.Collections.Generic.List(Of BodyStruct) = Nothing
        Public WrapText As Boolean = False
    End Class

    ''' <summary>
    ''' Left is computed by CalcBody and is not saved.
    ''' </summary>
    Public Class BodyStruct
        Public FieldName As String
        Public Align As DesignInvAlign
        Public width As Integer
        Public Left As Integer
        Public Visible As Boolean
    End Class

    ''' <summary>
    ''' Value and ValueList are plain strings stored as given; this class reads only the Value of
    ''' the header and split options.
    ''' </summary>
    Public Class FormOption
        Private m_Name As String
        Private m_ValueList As String
        Private m_Value As String

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property

        Public Property ValueList() As String
            Get
                Return m_ValueList
            End Get
            Set(ByVal Value As String)
                m_ValueList = Value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return m_Value
            End Get
            Set(ByVal Value As String)
                m_Value = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Handle position in device pixels; Ref is the column index, set only for column-edge handles.
    ''' </summary>
    Private Class HotSpotStruct
        Public X As Integer
        Public y As Integer
        Public DragType As HotSpotDragType
        Public Ref As Short
    End Class

End Class

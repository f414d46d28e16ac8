' An owner-drawn, list-only combo box that lets the user pick a color, where each entry is a
' clsListItem pairing a label with a Win32 color integer produced by ColorTranslator.ToWin32. Fill
' appends the fixed palette, and it must run before the Color setter can match anything, because
' that setter does nothing on an empty list. Color reads and writes the selection by its integer,
' and adds an "<Unknown Color>" entry for unmatched values. Value reads and writes the selection
' by the item's text, which is the same text OnDrawItem paints beside a swatch rebuilt from the
' integer. The constructor switches on fixed owner drawing and the list-only style, so every
' visible choice is one of these items.
Partial Class ColorPicker
    Inherits System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Appends 140 entries in this order and never clears Items, so a second call duplicates the
    ''' whole palette. Since the Color setter takes the first match, the originals stay the ones it
    ''' selects. ToWin32 keeps only RGB, packed as red in the low byte, green in the next and blue
    ''' in the third, so Red (255,0,0) becomes 255 and Blue (0,0,255) becomes 16711680.
    ''' </summary>
    Public Sub Fill()
        ' Black converts to 0, which is also what the Color getter returns when nothing is
        ' selected.
        Items.Add(New clsListItem("Black", ColorTranslator.ToWin32(System.Drawing.Color.Black)))
        Items.Add(New clsListItem("White", ColorTranslator.ToWin32(System.Drawing.Color.White)))
        Items.Add(New clsListItem("Dim Gray", ColorTranslator.ToWin32(System.Drawing.Color.DimGray)))
        Items.Add(New clsListItem("Gray", ColorTranslator.ToWin32(System.Drawing.Color.Gray)))
        Items.Add(New clsListItem("Dark Gray", ColorTranslator.ToWin32(System.Drawing.Color.DarkGray)))
        Items.Add(New clsListItem("Silver", ColorTranslator.ToWin32(System.Drawing.Color.Silver)))
        Items.Add(New clsListItem("Light Gray", ColorTranslator.ToWin32(System.Drawing.Color.LightGray)))
        Items.Add(New clsListItem("Gainsboro", ColorTranslator.ToWin32(System.Drawing.Color.Gainsboro)))
        Items.Add(New clsListItem("White Smoke", ColorTranslator.ToWin32(System.Drawing.Color.WhiteSmoke)))
        Items.Add(New clsListItem("Maroon", ColorTranslator.ToWin32(System.Drawing.Color.Maroon)))
        Items.Add(New clsListItem("Dark Red", ColorTranslator.ToWin32(System.Drawing.Color.DarkRed)))
        Items.Add(New clsListItem("Red", ColorTranslator.ToWin32(System.Drawing.Color.Red)))
        Items.Add(New clsListItem("Brown", ColorTranslator.ToWin32(System.Drawing.Color.Brown)))
        Items.Add(New clsListItem("Firebrick", ColorTranslator.ToWin32(System.Drawing.Color.Firebrick)))
        Items.Add(New clsListItem("Indian Red", ColorTranslator.ToWin32(System.Drawing.Color.IndianRed)))
        Items.Add(New clsListItem("Snow", ColorTranslator.ToWin32(System.Drawing.Color.Snow)))
        Items.Add(New clsListItem("Light Coral", ColorTranslator.ToWin32(System.Drawing.Color.LightCoral)))
        Items.Add(New clsListItem("Rosy Brown", ColorTranslator.ToWin32(System.Drawing.Color.RosyBrown)))
        Items.Add(New clsListItem("Misty Rose", ColorTranslator.ToWin32(System.Drawing.Color.MistyRose)))
        Items.Add(New clsListItem("Salmon", ColorTranslator.ToWin32(System.Drawing.Color.Salmon)))
        Items.Add(New clsListItem("Tomato", ColorTranslator.ToWin32(System.Drawing.Color.Tomato)))
        Items.Add(New clsListItem("Dark Salmon", ColorTranslator.ToWin32(System.Drawing.Color.DarkSalmon)))
        Items.Add(New clsListItem("Coral", ColorTranslator.ToWin32(System.Drawing.Color.Coral)))
        Items.Add(New clsListItem("Orange Red", ColorTranslator.ToWin32(System.Drawing.Color.OrangeRed)))
        Items.Add(New clsListItem("Light Salmon", ColorTranslator.ToWin32(System.Drawing.Color.LightSalmon)))
        Items.Add(New clsListItem("Sienna", ColorTranslator.ToWin32(System.Drawing.Color.Sienna)))
        Items.Add(New clsListItem("Sea Shell", ColorTranslator.ToWin32(System.Drawing.Color.SeaShell)))
        Items.Add(New clsListItem("Chocolate", ColorTranslator.ToWin32(System.Drawing.Color.Chocolate)))
        Items.Add(New clsListItem("Saddle Brown", ColorTranslator.ToWin32(System.Drawing.Color.SaddleBrown)))
        Items.Add(New clsListItem("Sandy Brown", ColorTranslator.ToWin32(System.Drawing.Color.SandyBrown)))
        Items.Add(New clsListItem("Peach Puff", ColorTranslator.ToWin32(System.Drawing.Color.PeachPuff)))
        Items.Add(New clsListItem("Peru", ColorTranslator.ToWin32(System.Drawing.Color.Peru)))
        Items.Add(New clsListItem("Linen", ColorTranslator.ToWin32(System.Drawing.Color.Linen)))
        Items.Add(New clsListItem("Bisque", ColorTranslator.ToWin32(System.Drawing.Color.Bisque)))
        Items.Add(New clsListItem("Dark Orange", ColorTranslator.ToWin32(System.Drawing.Color.DarkOrange)))
        Items.Add(New clsListItem("Burly Wood", ColorTranslator.ToWin32(System.Drawing.Color.BurlyWood)))
        Items.Add(New clsListItem("Tan", ColorTranslator.ToWin32(System.Drawing.Color.Tan)))
        Items.Add(New clsListItem("Antique White", ColorTranslator.ToWin32(System.Drawing.Color.AntiqueWhite)))
        Items.Add(New clsListItem("Navajo White", ColorTranslator.ToWin32(System.Drawing.Color.NavajoWhite)))
        Items.Add(New clsListItem("Blanched Almond", ColorTranslator.ToWin32(System.Drawing.Color.BlanchedAlmond)))
        Items.Add(New clsListItem("Papaya Whip", ColorTranslator.ToWin32(System.Drawing.Color.PapayaWhip)))
        Items.Add(New clsListItem("Moccasin", ColorTranslator.ToWin32(System.Drawing.Color.Moccasin)))
        Items.Add(New clsListItem("Orange", ColorTranslator.ToWin32(System.Drawing.Color.Orange)))
        Items.Add(New clsListItem("Wheat", ColorTranslator.ToWin32(System.Drawing.Color.Wheat)))
        Items.Add(New clsListItem("Old Lace", ColorTranslator.ToWin32(System.Drawing.Color.OldLace)))
        Items.Add(New clsListItem("Floral White", ColorTranslator.ToWin32(System.Drawing.Color.FloralWhite)))
        Items.Add(New clsListItem("Dark Goldenrod", ColorTranslator.ToWin32(System.Drawing.Color.DarkGoldenrod)))
        Items.Add(New clsListItem("Goldenrod", ColorTranslator.ToWin32(System.Drawing.Color.Goldenrod)))
        Items.Add(New clsListItem("Cornsilk", ColorTranslator.ToWin32(System.Drawing.Color.Cornsilk)))
        Items.Add(New clsListItem("Gold", ColorTranslator.ToWin32(System.Drawing.Color.Gold)))
        Items.Add(New clsListItem("Khaki", ColorTranslator.ToWin32(System.Drawing.Color.Khaki)))
        Items.Add(New clsListItem("Lemon Chiffon", ColorTranslator.ToWin32(System.Drawing.Color.LemonChiffon)))
        Items.Add(New clsListItem("Pale Goldenrod", ColorTranslator.ToWin32(System.Drawing.Color.PaleGoldenrod)))
        Items.Add(New clsListItem("Dark Khaki", ColorTranslator.ToWin32(System.Drawing.Color.DarkKhaki)))
        Items.Add(New clsListItem("Beige", ColorTranslator.ToWin32(System.Drawing.Color.Beige)))
        Items.Add(New clsListItem("Light Goldenrod Yellow", ColorTranslator.ToWin32(System.Drawing.Color.LightGoldenrodYellow)))
        Items.Add(New clsListItem("Olive", ColorTranslator.ToWin32(System.Drawing.Color.Olive)))
        Items.Add(New clsListItem("Yellow", ColorTranslator.ToWin32(System.Drawing.Color.Yellow)))
        Items.Add(New clsListItem("Light Yellow", ColorTranslator.ToWin32(System.Drawing.Color.LightYellow)))
        Items.Add(New clsListItem("Ivory", ColorTranslator.ToWin32(System.Drawing.Color.Ivory)))
        Items.Add(New clsListItem("Olive Drab", ColorTranslator.ToWin32(System.Drawing.Color.OliveDrab)))
        Items.Add(New clsListItem("Yellow Green", ColorTranslator.ToWin32(System.Drawing.Color.YellowGreen)))
        Items.Add(New clsListItem("Dark Olive Green", ColorTranslator.ToWin32(System.Drawing.Color.DarkOliveGreen)))
        Items.Add(New clsListItem("Green Yellow", ColorTranslator.ToWin32(System.Drawing.Color.GreenYellow)))
        Items.Add(New clsListItem("Chartreuse", ColorTranslator.ToWin32(System.Drawing.Color.Chartreuse)))
        Items.Add(New clsListItem("Lawn Green", ColorTranslator.ToWin32(System.Drawing.Color.LawnGreen)))
        Items.Add(New clsListItem("Dark Sea Green", ColorTranslator.ToWin32(System.Drawing.Color.DarkSeaGreen)))
        Items.Add(New clsListItem("Light Green", ColorTranslator.ToWin32(System.Drawing.Color.LightGreen)))
        Items.Add(New clsListItem("Forest Green", ColorTranslator.ToWin32(System.Drawing.Color.ForestGreen)))
        Items.Add(New clsListItem("Lime Green", ColorTranslator.ToWin32(System.Drawing.Color.LimeGreen)))
        Items.Add(New clsListItem("Pale Green", ColorTranslator.ToWin32(System.Drawing.Color.PaleGreen)))
        Items.Add(New clsListItem("Dark Green", ColorTranslator.ToWin32(System.Drawing.Color.DarkGreen)))
        Items.Add(New clsListItem("Green", ColorTranslator.ToWin32(System.Drawing.Color.Green)))
        Items.Add(New clsListItem("Lime", ColorTranslator.ToWin32(System.Drawing.Color.Lime)))
        Items.Add(New clsListItem("Honeydew", ColorTranslator.ToWin32(System.Drawing.Color.Honeydew)))
        Items.Add(New clsListItem("Sea Green", ColorTranslator.ToWin32(System.Drawing.Color.SeaGreen)))
        Items.Add(New clsListItem("Medium Sea Green", ColorTranslator.ToWin32(System.Drawing.Color.MediumSeaGreen)))
        Items.Add(New clsListItem("Spring Green", ColorTranslator.ToWin32(System.Drawing.Color.SpringGreen)))
        Items.Add(New clsListItem("Mint Cream", ColorTranslator.ToWin32(System.Drawing.Color.MintCream)))
        Items.Add(New clsListItem("Medium Spring Green", ColorTranslator.ToWin32(System.Drawing.Color.MediumSpringGreen)))
        Items.Add(New clsListItem("Medium Aquamarine", ColorTranslator.ToWin32(System.Drawing.Color.MediumAquamarine)))
        Items.Add(New clsListItem("Aquamarine", ColorTranslator.ToWin32(System.Drawing.Color.Aquamarine)))
        Items.Add(New clsListItem("Turquoise", ColorTranslator.ToWin32(System.Drawing.Color.Turquoise)))
        Items.Add(New clsListItem("Light Sea Green", ColorTranslator.ToWin32(System.Drawing.Color.LightSeaGreen)))
        Items.Add(New clsListItem("Medium Turquoise", ColorTranslator.ToWin32(System.Drawing.Color.MediumTurquoise)))
        Items.Add(New clsListItem("Dark Slate Gray", ColorTranslator.ToWin32(System.Drawing.Color.DarkSlateGray)))
        Items.Add(New clsListItem("Pale Turquoise", ColorTranslator.ToWin32(System.Drawing.Color.PaleTurquoise)))
        Items.Add(New clsListItem("Teal", ColorTranslator.ToWin32(System.Drawing.Color.Teal)))
        Items.Add(New clsListItem("Dark Cyan", ColorTranslator.ToWin32(System.Drawing.Color.DarkCyan)))
        ' Cyan and Aqua have the same RGB (0,255,255), so both store 16776960. Because Cyan comes
        ' first, setting Color to that value always selects Cyan, and Aqua can only be chosen by
        ' its text or by the user.
        Items.Add(New clsListItem("Cyan", ColorTranslator.ToWin32(System.Drawing.Color.Cyan)))
        Items.Add(New clsListItem("Aqua", ColorTranslator.ToWin32(System.Drawing.Color.Aqua)))
        Items.Add(New clsListItem("Light Cyan", ColorTranslator.ToWin32(System.Drawing.Color.LightCyan)))
        Items.Add(New clsListItem("Azure", ColorTranslator.ToWin32(System.Drawing.Color.Azure)))
        Items.Add(New clsListItem("Dark Turquoise", ColorTranslator.ToWin32(System.Drawing.Color.DarkTurquoise)))
        Items.Add(New clsListItem("Cadet Blue", ColorTranslator.ToWin32(System.Drawing.Color.CadetBlue)))
        Items.Add(New clsListItem("Powder Blue", ColorTranslator.ToWin32(System.Drawing.Color.PowderBlue)))
        Items.Add(New clsListItem("Light Blue", ColorTranslator.ToWin32(System.Drawing.Color.LightBlue)))
        Items.Add(New clsListItem("Deep Sky Blue", ColorTranslator.ToWin32(System.Drawing.Color.DeepSkyBlue)))
        Items.Add(New clsListItem("Sky Blue", ColorTranslator.ToWin32(System.Drawing.Color.SkyBlue)))
        Items.Add(New clsListItem("Light Sky Blue", ColorTranslator.ToWin32(System.Drawing.Color.LightSkyBlue)))
        Items.Add(New clsListItem("Steel Blue", ColorTranslator.ToWin32(System.Drawing.Color.SteelBlue)))
        Items.Add(New clsListItem("Alice Blue", ColorTranslator.ToWin32(System.Drawing.Color.AliceBlue)))
        Items.Add(New clsListItem("Dodger Blue", ColorTranslator.ToWin32(System.Drawing.Color.DodgerBlue)))
        Items.Add(New clsListItem("Slate Gray", ColorTranslator.ToWin32(System.Drawing.Color.SlateGray)))
        Items.Add(New clsListItem("Light Slate Gray", ColorTranslator.ToWin32(System.Drawing.Color.LightSlateGray)))
        Items.Add(New clsListItem("Light Steel Blue", ColorTranslator.ToWin32(System.Drawing.Color.LightSteelBlue)))
        ' The label is spelled differently from the CornflowerBlue member. The Value setter
        ' matches the item text, which is what gets drawn, so callers must pass "Corn Flower Blue"
        ' as written here.
        Items.Add(New clsListItem("Corn Flower Blue", ColorTranslator.ToWin32(System.Drawing.Color.CornflowerBlue)))
        Items.Add(New clsListItem("Royal Blue", ColorTranslator.ToWin32(System.Drawing.Color.RoyalBlue)))
        Items.Add(New clsListItem("Midnight Blue", ColorTranslator.ToWin32(System.Drawing.Color.MidnightBlue)))
        Items.Add(New clsListItem("Lavender", ColorTranslator.ToWin32(System.Drawing.Color.Lavender)))
        Items.Add(New clsListItem("Navy", ColorTranslator.ToWin32(System.Drawing.Color.Navy)))
        Items.Add(New clsListItem("Dark Blue", ColorTranslator.ToWin32(System.Drawing.Color.DarkBlue)))
        Items.Add(New clsListItem("Medium Blue", ColorTranslator.ToWin32(System.Drawing.Color.MediumBlue)))
        Items.Add(New clsListItem("Blue", ColorTranslator.ToWin32(System.Drawing.Color.Blue)))
        Items.Add(New clsListItem("Ghost White", ColorTranslator.ToWin32(System.Drawing.Color.GhostWhite)))
        Items.Add(New clsListItem("Slate Blue", ColorTranslator.ToWin32(System.Drawing.Color.SlateBlue)))
        Items.Add(New clsListItem("Dark Slate Blue", ColorTranslator.ToWin32(System.Drawing.Color.DarkSlateBlue)))
        Items.Add(New clsListItem("Medium Slate Blue", ColorTranslator.ToWin32(System.Drawing.Color.MediumSlateBlue)))
        Items.Add(New clsListItem("Medium Purple", ColorTranslator.ToWin32(System.Drawing.Color.MediumPurple)))
        Items.Add(New clsListItem("Blue Violet", ColorTranslator.ToWin32(System.Drawing.Color.BlueViolet)))
        Items.Add(New clsListItem("Indigo", ColorTranslator.ToWin32(System.Drawing.Color.Indigo)))
        Items.Add(New clsListItem("Dark Orchid", ColorTranslator.ToWin32(System.Drawing.Color.DarkOrchid)))
        Items.Add(New clsListItem("Dark Violet", ColorTranslator.ToWin32(System.Drawing.Color.DarkViolet)))
        Items.Add(New clsListItem("Medium Orchid", ColorTranslator.ToWin32(System.Drawing.Color.MediumOrchid)))
        Items.Add(New clsListItem("Thistle", ColorTranslator.ToWin32(System.Drawing.Color.Thistle)))
        Items.Add(New clsListItem("Plum", ColorTranslator.ToWin32(System.Drawing.Color.Plum)))
        Items.Add(New clsListItem("Violet", ColorTranslator.ToWin32(System.Drawing.Color.Violet)))
        Items.Add(New clsListItem("Purple", ColorTranslator.ToWin32(System.Drawing.Color.Purple)))
        Items.Add(New clsListItem("Dark Magenta", ColorTranslator.ToWin32(System.Drawing.Color.DarkMagenta)))
        ' Fuchsia and Magenta share RGB (255,0,255), so both store 16711935. The Color setter will
        ' always land on Fuchsia, the earlier entry.
        Items.Add(New clsListItem("Fuchsia", ColorTranslator.ToWin32(System.Drawing.Color.Fuchsia)))
        Items.Add(New clsListItem("Magenta", ColorTranslator.ToWin32(System.Drawing.Color.Magenta)))
        Items.Add(New clsListItem("Orchid", ColorTranslator.ToWin32(System.Drawing.Color.Orchid)))
        Items.Add(New clsListItem("Medium Violet Red", ColorTranslator.ToWin32(System.Drawing.Color.MediumVioletRed)))
        Items.Add(New clsListItem("Deep Pink", ColorTranslator.ToWin32(System.Drawing.Color.DeepPink)))
        Items.Add(New clsListItem("Hot Pink", ColorTranslator.ToWin32(System.Drawing.Color.HotPink)))
        Items.Add(New clsListItem("Lavender Blush", ColorTranslator.ToWin32(System.Drawing.Color.LavenderBlush)))
        Items.Add(New clsListItem("Pale Violet Red", ColorTranslator.ToWin32(System.Drawing.Color.PaleVioletRed)))
        Items.Add(New clsListItem("Crimson", ColorTranslator.ToWin32(System.Drawing.Color.Crimson)))
        Items.Add(New clsListItem("Pink", ColorTranslator.ToWin32(System.Drawing.Color.Pink)))
        Items.Add(New clsListItem("Light Pink", ColorTranslator.ToWin32(System.Drawing.Color.LightPink)))
    End Sub
    ''' <summary>
    ''' Exposes the selection as the Win32 integer held in the item's Tag, the same form Fill stores
    ''' and OnDrawItem converts back.
    ''' </summary>
    Public Property Color() As Integer
        Get
            If Me.SelectedIndex <> -1 Then
                Dim item As clsListItem
                ' Items returns Object, and this assignment converts it to clsListItem. Every
                ' entry must therefore be a clsListItem, which holds for entries added by Fill and
                ' by the Color setter.
                item = Items(SelectedIndex)
                Return item.Tag
            Else
                ' No selection reads as 0, which equals Black's value, so a caller cannot tell
                ' "nothing picked" from Black by this property alone.
                Return 0
            End If
        End Get
        Set(ByVal Value As Integer)
            ' With an empty list the value is ignored entirely, and no "<Unknown Color>" entry is
            ' created. Setting Color before Fill therefore leaves the box unchanged.
            If Items.Count = 0 Then Exit Property
            Dim item As clsListItem
            Dim i As Integer
            ' Linear scan from index 0, so with duplicate integers the earliest entry wins.
            For i = 0 To Items.Count - 1
                item = Items(i)
                If item.Tag = Value Then
                    SelectedIndex = i
                    Return
                End If
            Next i
            ' Add returns the new item's index, which is selected at once. After Fill alone there
            ' are 140 items, so the first unmatched value, say 1193046, lands at index 140.
            ' Setting that same value again finds it in the loop above and adds nothing. A
            ' different unmatched value adds another entry with the same label.
            Me.SelectedIndex = Items.Add(New clsListItem("<Unknown Color>", Value))
        End Set
    End Property
    ''' <summary>
    ''' Exposes the selection by the item's text, the string that OnDrawItem paints as the label.
    ''' </summary>
    Public Property Value() As String
        Get
            If Me.SelectedIndex <> -1 Then
                Dim item As clsListItem
                item = Items(SelectedIndex)
                Return item.ToString
            Else
                ' An empty string means no selection. The setter treats an empty string as "do
                ' nothing", so passing it back cannot clear a selection.
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            ' Null or empty text, or an empty list, leaves the current selection as it is.
            If Items.Count = 0 Or String.IsNullOrEmpty(Value) Then Exit Property
            Dim item As clsListItem
            Dim i As Integer
            For i = 0 To Items.Count - 1
                item = Items(i)
                ' Only an exact text match changes the selection. Unknown text is silently
                ' ignored, unlike the Color setter, which appends a new entry. With several
                ' "<Unknown Color>" entries, that text selects the first one.
                If item.ToString = Value Then
                    Me.SelectedIndex = i
                    Exit For
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Paints one row: the standard background, then a colored swatch on the left, then the item
    ''' text to its right. The base call comes last, so DrawItem handlers draw over this.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Dim cur As clsListItem
        e.DrawBackground()
        ' The framework can ask for a row with Index -1, for example the closed box with nothing
        ' selected, so only the background is painted then.
        If e.Index <> -1 Then
            cur = Items(e.Index)
            'Draw cur
            Dim b As New SolidBrush(ColorTranslator.FromWin32(CType(cur.Tag, Integer)))
            ' The swatch is inset 1 pixel from the top, bottom and left, is 30 pixels wide and
            ' spans the row height minus 2. For a 16-pixel row it covers 30×14 starting at X+1, so
            ' it ends at X+31.
            e.Graphics.FillRectangle(b, e.Bounds.X + 1, e.Bounds.Y + 1, 30, e.Bounds.Height - 2)
            ' Each brush is disposed before the variable is reassigned, so only one brush is alive
            ' at a time.
            b.Dispose()
            ' e.ForeColor follows the row's selected or unselected state, which keeps the text
            ' readable against the highlight that DrawBackground painted.
            b = New SolidBrush(e.ForeColor)
            ' The text starts at X+35, leaving a 4-pixel gap after the swatch ends at X+31.
            e.Graphics.DrawString(cur.ToString, Me.Font, b, e.Bounds.X + 35, e.Bounds.Y)
            b.Dispose()
        End If
        ' Calling the base after the custom painting raises the DrawItem event, so subscribers
        ' still get notified and can draw on top.
        MyBase.OnDrawItem(e)
    End Sub
    ''' <summary>
    ''' The styles are set after InitializeComponent so that they override whatever the designer
    ''' assigned. OnDrawItem is only called because of the owner-draw mode set here.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyBase.DrawMode = DrawMode.OwnerDrawFixed
        ' List-only style blocks typing, so the box never shows text that is not an item, and
        ' Value always reflects a real entry or nothing.
        MyBase.DropDownStyle = ComboBoxStyle.DropDownList
        ' The open list is capped at 212 pixels. With 16-pixel rows that shows about 13 colors
        ' before scrolling.
        MyBase.DropDownHeight = 212

    End Sub

End Class

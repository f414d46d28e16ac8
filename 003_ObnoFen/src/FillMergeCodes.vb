' Replaces bracketed merge codes ([DB:name], [IMAGE:name:scale], [DATEformat], [TIMEformat],
' [PGN], [OFPAGE]) with values, either inside a TX Text Control document or in a plain string.
' Callers load named text or image values with AddMergeField or AddSampleCustomer, attach the
' control with SetTXObject, optionally set child collections and page settings, then call
' ReplaceTX. ReplaceTX works through each header/footer and then the body: [PGN] becomes a page
' number field, value codes go through ReplaceValuesTX and TranslateValue, [OFPAGE] is done in a
' later pass, and tables are filled last by FillChildRows. ReplaceStringValues runs the same
' TranslateValue lookups on a string, with no control needed.
Imports TXTextControl
Imports System.IO
Imports System.Windows.Media

Public Class FillMergeCodes

    ''' <summary>
    ''' Set only through SetTXObject; it must be set before ReplaceTX, and while it is Nothing,
    ''' TranslateValue answers [PGN] from m_PageNumber instead of returning "".
    ''' </summary>
    Dim m_TX As TXTextControl.TextControl
    ''' <summary>
    ''' Start number given to inserted page number fields; it also offsets the computed [OFPAGE]
    ''' total.
    ''' </summary>
    Dim m_StartPage As Integer = 1
    Dim m_RptPath As String = ""
    ''' <summary>
    ''' Consulted only when m_TX is Nothing, so only string replacement uses it.
    ''' </summary>
    Dim m_PageNumber As Integer = 0
    ''' <summary>
    ''' When nonzero it replaces the page count computed from the control.
    ''' </summary>
    Dim m_OfPage As Integer = 0
    ''' <summary>
    ''' Added to the [OFPAGE] total in both the fixed and the computed case.
    ''' </summary>
    Dim m_OfPageAdjustment As Integer = 0
    ''' <summary>
    ''' Searched front to back by name, so with duplicate names the first entry wins.
    ''' </summary>
    Dim m_Mergefields As New List(Of MergeValue)
    ''' <summary>
    ''' In the control path this skips both [PGN] fields and [OFPAGE]; ReplaceStringValues still
    ''' translates them.
    ''' </summary>
    Dim m_ExcludePageCodes As Boolean = False
    ''' <summary>
    ''' Each of these child collections stays Nothing unless set; FillChildRows skips the kinds left
    ''' at Nothing.
    ''' </summary>
    Dim m_objEquipment As EquipmentBase = Nothing
    Dim m_objDispatchParts As DispatchParts = Nothing
    Dim m_objDispatchTechs As DispatchTechs = Nothing
    Dim m_objAgreementSubTasks As AgreementSubTasks = Nothing
    Dim m_objHistoryRecords As HistoryRecords = Nothing

    Public Property ExcludePageCodes() As Boolean
        Get
            Return m_ExcludePageCodes
        End Get
        Set(value As Boolean)
            m_ExcludePageCodes = value
        End Set
    End Property

    ''' <summary>
    ''' The Object argument is assigned to a TextControl field, so anything other than a TextControl
    ''' fails on the conversion at run time.
    ''' </summary>
    Public Sub SetTXObject(ByRef TX As Object)
        m_TX = TX
    End Sub

    ''' <summary>
    ''' szText is a ByVal copy that ReplaceValuesString rewrites in place, so the caller's string is
    ''' untouched and the result comes only from the return value; [IMAGE: codes are not handled
    ''' here.
    ''' </summary>
    Public Function ReplaceStringValues(ByVal szText As String) As String
        ReplaceValuesString(szText, "[DB:")
        ReplaceValuesString(szText, "[DATE")
        ReplaceValuesString(szText, "[TIME")
        ReplaceValuesString(szText, "[PGN]")
        ReplaceValuesString(szText, "[OFPAGE]")

        Return szText
    End Function

    ''' <summary>
    ''' Order matters: value codes are replaced everywhere, body included, before any [OFPAGE] is
    ''' filled, so the page count is taken from the text after every other substitution has changed
    ''' its length.
    ''' </summary>
    Public Sub ReplaceTX()
        Dim objTXHeaderFooter As TXTextControl.HeaderFooter

        ' Each header/footer kind is fetched and checked for Nothing, so kinds that come back as
        ' Nothing are skipped.
        objTXHeaderFooter = m_TX.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Header)
        If Not objTXHeaderFooter Is Nothing Then
            ReplaceTXHeaderFooterCodes(objTXHeaderFooter)
            ReplaceTXValues(objTXHeaderFooter)
        End If
        objTXHeaderFooter = m_TX.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.FirstPageHeader)
        If Not objTXHeaderFooter Is Nothing Then
            ReplaceTXHeaderFooterCodes(objTXHeaderFooter)
            ReplaceTXValues(objTXHeaderFooter)
        End If
        objTXHeaderFooter = m_TX.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Footer)
        If Not objTXHeaderFooter Is Nothing Then
            ReplaceTXHeaderFooterCodes(objTXHeaderFooter)
            ReplaceTXValues(objTXHeaderFooter)
        End If
        objTXHeaderFooter = m_TX.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.FirstPageFooter)
        If Not objTXHeaderFooter Is Nothing Then
            ReplaceTXHeaderFooterCodes(objTXHeaderFooter)
            ReplaceTXValues(objTXHeaderFooter)
        End If
        ReplaceTXValues(m_TX)

        objTXHeaderFooter = m_TX.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Header)
        If Not objTXHeaderFooter Is Nothing Then
            ReplaceTXValuesPostLayout(objTXHeaderFooter)
        End If
        objTXHeaderFooter = m_TX.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.FirstPageHeader)
        If Not objTXHeaderFooter Is Nothing Then
            ReplaceTXValuesPostLayout(objTXHeaderFooter)
        End If
        objTXHeaderFooter = m_TX.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Footer)
        If Not objTXHeaderFooter Is Nothing Then
            ReplaceTXValuesPostLayout(objTXHeaderFooter)
        End If
        objTXHeaderFooter = m_TX.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.FirstPageFooter)
        If Not objTXHeaderFooter Is Nothing Then
            ReplaceTXValuesPostLayout(objTXHeaderFooter)
        End If
        ReplaceTXValuesPostLayout(m_TX)

        ' Tables are filled after all codes, so the codes in the document text have already been
        ' replaced when child rows are filled.
        FillChildRows()
    End Sub

    ''' <summary>
    ''' For each table, the non-Nothing collections are tried in a fixed order (equipment, techs,
    ''' parts, subtasks, history); the first Fill that returns True claims the table and the loop
    ''' moves to the next table.
    ''' </summary>
    Private Sub FillChildRows()
        Dim objTXTable As TXTextControl.Table
        Dim objTXTables As TXTextControl.TableBaseCollection = m_TX.Tables
        Dim objTXTableEnumerator As TableBaseCollection.TableEnumerator = objTXTables.GetEnumerator()
        While objTXTableEnumerator.MoveNext()
            objTXTable = objTXTableEnumerator.Current
            Dim bFoundTable As Boolean = False

            If Not m_objEquipment Is Nothing Then
                Dim objChildRows As New FillChildRows(Of EquipmentItem)(m_TX, objTXTable)
                bFoundTable = objChildRows.Fill(m_objEquipment)
                If bFoundTable = True Then
                    Continue While
                End If
            End If

            If Not m_objDispatchTechs Is Nothing Then
                Dim objChildRows As New FillChildRows(Of DispatchTech)(m_TX, objTXTable)
                bFoundTable = objChildRows.Fill(m_objDispatchTechs)
                If bFoundTable = True Then
                    Continue While
                End If
            End If

            If Not m_objDispatchParts Is Nothing Then
                Dim objChildRows As New FillChildRows(Of DispatchPart)(m_TX, objTXTable)
                bFoundTable = objChildRows.Fill(m_objDispatchParts)
                If bFoundTable = True Then
                    Continue While
                End If
            End If

            If Not m_objAgreementSubTasks Is Nothing Then
                Dim objChildRows As New FillChildRows(Of AgreementSubTasksBase.SubTask)(m_TX, objTXTable)
                bFoundTable = objChildRows.Fill(m_objAgreementSubTasks)
                If bFoundTable = True Then
                    Continue While
                End If
            End If

            If Not m_objHistoryRecords Is Nothing Then
                Dim objChildRows As New FillChildRows(Of HistoryRecordsBase.HistoryRecord)(m_TX, objTXTable)
                bFoundTable = objChildRows.Fill(m_objHistoryRecords)
                If bFoundTable = True Then
                    Continue While
                End If
            End If
        End While

    End Sub

    ''' <summary>
    ''' Only the first [PGN] in the header/footer is turned into a field, because InStr is run once;
    ''' the code text is deleted and a page number field starting at m_StartPage is added at that
    ''' point.
    ''' </summary>
    Private Sub ReplaceTXHeaderFooterCodes(ByRef HeaderFooterObj As TXTextControl.HeaderFooter)
        If HeaderFooterObj Is Nothing Then Exit Sub
        With HeaderFooterObj
            If Not m_ExcludePageCodes Then
                .Selection.Start = 0
                .Selection.Length = 0
                Dim szTextOriginal As String = .Selection.Text
                ' CRLF is folded to LF so that each line break counts as one character in the
                ' offsets used for the selection.
                Dim szText As String = szTextOriginal.Replace(vbCrLf, vbLf)
                Dim nLoc As Integer = InStr(szText, "[PGN]")
                If nLoc > 0 Then
                    'set a page number field
                    Dim objPageNumber As New TXTextControl.PageNumberField
                    objPageNumber.StartNumber = m_StartPage
                    ' InStr is 1-based and Selection.Start is 0-based; for "Page [PGN]" InStr
                    ' gives 6, so the selection starts at 5.
                    .Selection.Start = nLoc - 1
                    .Selection.Length = "[PGN]".Length
                    .Selection.Text = ""
                    .PageNumberFields.Add(objPageNumber)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' [OFPAGE] is left out here and done by ReplaceTXValuesPostLayout, and [PGN] is handled by
    ''' ReplaceTXHeaderFooterCodes.
    ''' </summary>
    Private Sub ReplaceTXValues(ByRef ParentObj As Object)

        ReplaceValuesTX(ParentObj, "[DB:")
        ReplaceValuesTX(ParentObj, "[IMAGE:")
        ReplaceValuesTX(ParentObj, "[DATE")
        ReplaceValuesTX(ParentObj, "[TIME")

    End Sub

    Private Sub ReplaceTXValuesPostLayout(ByRef ParentObj As Object)
        If Not m_ExcludePageCodes Then
            ReplaceValuesTX(ParentObj, "[OFPAGE]")
        End If
    End Sub

    ''' <summary>
    ''' Extends the selection from its start through the next LF found in szText; any error is
    ''' swallowed and the selection stays as it was.
    ''' </summary>
    Private Sub SetEndOfLineTX(ByRef ParentObj As Object, ByRef szText As String)
        Dim nLoc As Integer
        Try
            With ParentObj
                nLoc = .Selection.Start + 1
                Do While nLoc <> szText.Length
                    If Mid(szText, nLoc, 1) = vbLf Then
                        .Selection.Length = nLoc - .Selection.Start
                        Exit Sub
                    End If
                    nLoc += 1
                Loop
                .Selection.Length = nLoc - .Selection.Start - 1
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Extends the selection up to and including the first "]" within 119 characters of its start
    ''' and returns True; otherwise it returns False and leaves the length unchanged. For "Page
    ''' [PGN]" with the start at 5, "]" is found at 1-based position 10, giving a length of 5, which
    ''' is exactly "[PGN]".
    ''' </summary>
    Private Function SetEndOfCodeTX(ByRef ParentObj As Object, ByRef szText As String) As Boolean
        Dim nLoc As Integer
        Try
            With ParentObj
                nLoc = .Selection.Start + 1
                Do Until nLoc - .Selection.Start = 120
                    If Mid(szText, nLoc, 1) = "]" Then
                        .Selection.Length = nLoc - .Selection.Start
                        Return True
                    End If
                    nLoc += 1
                Loop
            End With
        Catch ex As Exception

        End Try
        Return False
    End Function
    ''' <summary>
    ''' Same replacement as the overload below, applied to the main control, with a chosen file name
    ''' for any temporary image.
    ''' </summary>
    Public Sub ReplaceValuesTX(ByVal Code As String, ByVal szFilenameOverride As String)
        ReplaceValuesTX(CObj(m_TX), Code, szFilenameOverride)
    End Sub

    ''' <summary>
    ''' After each replacement the whole text is read again and searched from the start, because
    ''' inserted values shift every later offset. The loop ends when no occurrence of Code is left
    ''' or when the repeat guard trips.
    ''' </summary>
    Public Sub ReplaceValuesTX(ByRef ParentObj As Object, ByVal Code As String, Optional ByVal szFilenameOverride As String = "TempPhoto.png")
        Dim nLoc As Integer
        Dim szOptions As String = ""
        Dim nLastLoc As Integer
        Dim szLastText As String = ""
        Dim szText As String
        Dim szTest As String = "Undefined"

        Try
            nLoc = 0
            nLastLoc = -1
            szLastText = ""
            With ParentObj
                .Selection.Start = 0
                .Selection.Length = 0

                szText = .Selection.Text
                szText = szText.Replace(vbCrLf, vbLf)
                nLoc = InStr(szText, Code)
                Do While nLoc <> 0
                    .Selection.Start = nLoc - 1

                    .Selection.Length = 0

                    ' Font attributes are read at the first character of the code while the
                    ' selection is still empty, so the inserted value can take on the code's
                    ' formatting.
                    Dim szFont As String = TXFontName(ParentObj)
                    Dim nFontSize As Integer = .Selection.FontSize
                    Dim bBold As Boolean = .Selection.Bold
                    Dim bItalic As Boolean = .Selection.Italic
                    Dim bUnderline As Integer = .Selection.Underline

                    SetEndOfCodeTX(ParentObj, szText)
                    ' If the same position and the same code text come back twice in a row, the
                    ' last pass changed nothing. For example, a DB value that is itself "[DB:X]"
                    ' puts the same code back in the same place.
                    If nLastLoc = nLoc And szLastText = .Selection.Text Then
                        'if the value is the same as the last value then
                        'we haven't changed anything and there's an infinate loop
                        ShowMessageBox("Error replacing code " & Code, MsgBoxStyle.Critical, "Error")
                        Exit Do
                    End If
                    nLastLoc = nLoc
                    szLastText = .Selection.Text

                    szOptions = ""
                    If Code = "[IMAGE:" Then
                        Dim szCode As String = .Selection.Text
                        ' Mid drops the 7-character "[IMAGE:" and the closing "]".
                        ' "[IMAGE:Tech.Photo:1.5]" gives "Tech.Photo:1.5", which splits into the
                        ' name Tech.Photo and the scale 1.5. Without exactly two parts, the whole
                        ' text is used as the name and the scale stays 2.
                        Dim szTable As String = Mid(szCode, 8, Len(szCode) - 8)
                        Dim szArray() As String = szTable.Split(":")
                        Dim dScale As Double = 2
                        If szArray.Length = 2 Then
                            szTable = szArray(0)
                            If Double.TryParse(szArray(1), dScale) = False Then
                                dScale = 2
                            End If
                        End If
                        ' The code text is removed first, so the image goes in where the code was;
                        ' if no image is stored under that name, the code simply disappears.
                        .Selection.Text = ""

                        'get the image object
                        Dim objBitmap As System.Drawing.Image = MergeItemImageValue(szTable)
                        If (objBitmap Is Nothing) = False Then
                            ' The image is passed to the control through a PNG written under
                            ' ApplicationDataPath(); any earlier file of that name is deleted
                            ' first, so repeated images reuse one file.
                            Dim szFilename As String = ApplicationDataPath() & "\" & szFilenameOverride

                            'delete the old file if it exists.
                            If IO.File.Exists(szFilename) = True Then
                                IO.File.Delete(szFilename)
                            End If
                            objBitmap.Save(szFilename, System.Drawing.Imaging.ImageFormat.Png)
                            Dim objNew As New TXTextControl.Image(szFilename, 4)
                            ' SaveAsData stores the picture data in the document itself rather
                            ' than as a link to the temporary file.
                            objNew.SaveMode = TXTextControl.ImageSaveMode.SaveAsData
                            objNew.HorizontalScaling = 2
                            objNew.VerticalScaling = 2
                            .Images.Add(objNew, .Selection.Start)
                            TXScaleImage(ParentObj, objNew, dScale)
                        End If
                    Else
                        ' szTest records the current step so the error message in the Catch can
                        ' name where it failed.
                        szTest = "general replacement of " & .Selection.Text
                        szText = .Selection.Text
                        szText = TranslateValue(szText)
                        .Selection.Text = szText
                        szTest = "set font information"
                        ' An empty translation inserts nothing, so there is no range to restyle.
                        If szText.Length > 0 Then
                            ' Setting .Selection.Text leaves the selection elsewhere, so the
                            ' inserted value is selected again from the code's old start to apply
                            ' the saved font.
                            .Selection.Start = nLoc - 1
                            .Selection.Length = szText.Length
                            .Selection.FontName = szFont
                            .Selection.FontSize = nFontSize
                            .Selection.Bold = bBold
                            .Selection.Italic = bItalic
                            .Selection.Underline = bUnderline
                        End If
                    End If
                    szTest = "check for other occurrances"
                    .Selection.Start = 0
                    .Selection.Length = 0
                    szText = .Selection.Text
                    szText = szText.Replace(vbCrLf, vbLf)
                    nLoc = InStr(szText, Code)
                Loop
            End With
        Catch ex As Exception
            ' Any exception stops all further replacement of this code in this object and reports
            ' the step that was running.
            ShowMessageBox("Error replacing values in word processor in area " & szTest & ": " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try


    End Sub

    ''' <summary>
    ''' The end of each code is the first "]" within 60 characters of its start, or the last
    ''' character of the string. In "Hi [DB:Customer.City]!", nLoc is 4 and nLoc2 is 21, so
    ''' "[DB:Customer.City]" is translated and spliced back in, giving "Hi City!" with the sample
    ''' data. The search then starts again from the beginning.
    ''' </summary>
    Private Sub ReplaceValuesString(ByRef szText As String, ByVal Code As String)
        Dim nLoc As Integer
        Dim szReplace As String
        nLoc = InStr(szText, Code)
        Do While nLoc <> 0
            Dim nLoc2 As Integer = nLoc
            Do Until nLoc2 - nLoc = 60 Or nLoc2 = Len(szText)
                If Mid(szText, nLoc2, 1) = "]" Then Exit Do
                nLoc2 += 1
            Loop
            szReplace = TranslateValue(Mid(szText, nLoc, nLoc2 - nLoc + 1))
            szText = Mid(szText, 1, nLoc - 1) & szReplace & Mid(szText, nLoc2 + 1)
            nLoc = InStr(szText, Code)
        Loop
    End Sub

    ''' <summary>
    ''' Receives a whole code including brackets and returns its replacement text; text that matches
    ''' no known prefix, such as an empty selection, returns "Error!".
    ''' </summary>
    Private Function TranslateValue(ByVal Code As String) As String
        If Code = "[OFPAGE]" Then
            If m_OfPage <> 0 Then
                Return CStr(m_OfPage + m_OfPageAdjustment)
            Else
                If Not m_TX Is Nothing Then
                    ' m_TX's selection is saved and restored around the page count, so a caller
                    ' that then sets .Selection.Text still writes over the [OFPAGE] code.
                    Dim nLoc As Integer = m_TX.Selection.Start
                    Dim nLenth As Integer = m_TX.Selection.Length
                    Dim objW3D As New W3DFile
                    objW3D.TextControl = m_TX
                    ' With 3 pages, a start page of 5 and an adjustment of 0, this gives 3 + 5 - 1
                    ' = 7, and "7" is returned.
                    Dim nOfPage As Integer = objW3D.Pages() + m_StartPage - 1
                    m_TX.Selection.Start = nLoc
                    m_TX.Selection.Length = nLenth
                    Return CStr(nOfPage + m_OfPageAdjustment)
                Else
                    Return CStr(0)
                End If
            End If
        ElseIf Code = "[PGN]" Then
            If m_TX Is Nothing Then Return m_PageNumber.ToString
            ' In the control path page numbers come from PageNumberFields, so the code text itself
            ' becomes empty.
            Return ""
        ElseIf Mid(Code, 1, 5) = "[DATE" Then
            ' The format is the text between "[DATE" and "]". Every lowercase m is made uppercase
            ' because m means minutes in .NET format strings, so "[DATEmm/dd/yyyy]" formats with
            ' "MM/dd/yyyy". A format that Format rejects gives "".
            Dim szFormat As String = Mid(Code, 6, Len(Code) - 5 - 1)
            szFormat = szFormat.Replace("m", "M")
            Try
                Return Format(Now.Date, szFormat)
            Catch ex2 As Exception
                Return ""
            End Try
        ElseIf Mid(Code, 1, 5) = "[TIME" Then
            Dim szFormat As String = Mid(Code, 6, Len(Code) - 5 - 1)
            ' "[TIMEhh:mm AM/PM]" becomes "h:mm tt" (12-hour with AM/PM), while "[TIMEhh:mm]"
            ' becomes "H:mm" (24-hour).
            If szFormat.Contains("AM/PM") Then
                szFormat = szFormat.Replace("AM/PM", "tt")
                szFormat = szFormat.Replace("hh", "h")
            Else
                szFormat = szFormat.Replace("hh", "H")
            End If
            Try
                Return Format(Now, szFormat)
            Catch ex2 As Exception
                Return ""
            End Try
        ElseIf Mid(Code, 1, 4) = "[DB:" Then
            ' Mid drops the 4-character "[DB:" and the closing "]", leaving the merge field name,
            ' for example "Customer.City".
            Dim szDBValue As String = Mid(Code, 5, Len(Code) - 5)
            Dim szTableCombo As String = MergeItemValue(szDBValue)
            If szTableCombo Is Nothing Then Return ""
            Return szTableCombo
        Else
            Return "Error!"
        End If
    End Function

    ''' <summary>
    ''' Returns the text of the first field with this exact name, or "" when none matches; the
    ''' Visible flag is not consulted.
    ''' </summary>
    Private Function MergeItemValue(ByVal szTableFieldPair As String) As String

        For Each objMergeValue In m_Mergefields
            If objMergeValue.Name = szTableFieldPair Then
                Return objMergeValue.Value
            End If
        Next
        Return ""

    End Function
    ''' <summary>
    ''' Image counterpart of MergeItemValue; fields added with a text value hold Nothing here.
    ''' </summary>
    Private Function MergeItemImageValue(ByVal szTableFieldPair As String) As System.Drawing.Image

        For Each objMergeValue In m_Mergefields
            If objMergeValue.Name = szTableFieldPair Then
                Return objMergeValue.ImageValue
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Affects both the StartNumber of inserted page number fields and the computed [OFPAGE] total.
    ''' </summary>
    Public Property StartingPage() As Integer
        Get
            Return m_StartPage
        End Get
        Set(value As Integer)
            m_StartPage = value
        End Set
    End Property

    ''' <summary>
    ''' Only empties the merge list; the control and the child collections stay referenced.
    ''' </summary>
    Public Sub Dispose()
        m_Mergefields.Clear()
    End Sub

    ''' <summary>
    ''' Used for [PGN] only when no control is attached.
    ''' </summary>
    Public Property PageNumber() As Integer
        Get
            Return m_PageNumber
        End Get
        Set(value As Integer)
            m_PageNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Leave at 0 to let [OFPAGE] be counted from the control.
    ''' </summary>
    Public Property OfPage() As Integer
        Get
            Return m_OfPage
        End Get
        Set(value As Integer)
            m_OfPage = value
        End Set
    End Property

    Public Property OfPageAdjustment() As Integer
        Get
            Return m_OfPageAdjustment
        End Get
        Set(value As Integer)
            m_OfPageAdjustment = value
        End Set
    End Property

    ''' <summary>
    ''' Holds one named merge value: either a text value, or an image with Value left as "".
    ''' </summary>
    Public Class MergeValue

        Public Property Name() As String = ""
        Public Property Value() As String = ""
        Public Property ImageValue() As System.Drawing.Image = Nothing
        Public Property Visible() As Boolean = True

        Public Sub New(szName As String, szValue As String, bVisible As Boolean)

            Name = szName
            Value = szValue
            Visible = bVisible
            ImageValue = Nothing

        End Sub
        Public Sub New(szName As String, ByRef objValue As System.Drawing.Image, bVisible As Boolean)

            Name = szName
            Value = ""
            ImageValue = objValue
            Visible = bVisible

        End Sub

    End Class

    Public Sub AddMergeField(ByVal Name As String, ByVal Value As String, Optional ByVal Visible As Boolean = True)

        m_Mergefields.Add(New MergeValue(Name, Value, Visible))

    End Sub
    Public Sub AddMergeField(ByVal Name As String, ByVal Value As System.Drawing.Image, Optional ByVal Visible As Boolean = True)

        m_Mergefields.Add(New MergeValue(Name, Value, Visible))

    End Sub
    Public Function MergeFieldCount() As Integer
        Return m_Mergefields.Count
    End Function

    ''' <summary>
    ''' Index is 0-based into the list in the order the fields were added; an index outside the list
    ''' throws from the List indexer.
    ''' </summary>
    Public Sub GetMergeField(ByVal Index As Integer, ByRef Name As String, ByRef Value As String, ByRef objImage As System.Drawing.Image, Optional ByRef Visible As Boolean = True)
        Name = m_Mergefields(Index).Name
        Value = m_Mergefields(Index).Value
        Visible = m_Mergefields(Index).Visible
        objImage = m_Mergefields(Index).ImageValue
    End Sub

    Public Sub ClearMergeFields()

        m_Mergefields.Clear()

    End Sub

    ''' <summary>
    ''' Clears any existing fields, then gives each Customer and Location code a placeholder value.
    ''' </summary>
    Public Sub AddSampleCustomer()
        ClearMergeFields()
        AddMergeField("Customer.Number", "0000001")
        AddMergeField("Customer.Address Block", "Customer Name" & vbCrLf & "Address 1" & vbCrLf & "Address 2" & vbCrLf & "City State Zip")
        AddMergeField("Customer.First Name", "First")
        AddMergeField("Customer.Last Name", "Last")
        AddMergeField("Customer.Address 1", "Address 1")
        AddMergeField("Customer.Address 2", "Address 2")
        AddMergeField("Customer.City", "City")
        AddMergeField("Customer.State", "State")
        AddMergeField("Customer.Zip", "Zip")
        AddMergeField("Customer.Phone 1", "Phone 1")
        AddMergeField("Customer.Phone 2", "Phone 2")
        AddMergeField("Customer.Phone 3", "Phone 3")
        AddMergeField("Customer.Phone 4", "Phone 4")
        AddMergeField("Customer.Current Balance", "0.00")
        AddMergeField("Customer.Aged Balance", "0.00")
        AddMergeField("Customer.Over 30", "0.00")
        AddMergeField("Customer.Over 60", "0.00")
        AddMergeField("Customer.Over 90", "0.00")
        AddMergeField("Location.Number", "00001")
        AddMergeField("Location.Address Block", "Location Name" & vbCrLf & "Address 1" & vbCrLf & "Address 2" & vbCrLf & "City State Zip")
        AddMergeField("Location.Location Name", "Location Name")
        AddMergeField("Location.Address 1", "Address 1")
        AddMergeField("Location.Address 2", "Address 2")
        AddMergeField("Location.City", "City")
        AddMergeField("Location.State", "State")
        AddMergeField("Location.Zip", "Zip")
        AddMergeField("Location.Contact", "Contact")
        AddMergeField("Location.Phone", "Phone")
        AddMergeField("Location.Extension", "1111")
        AddMergeField("Location.Salutation", "Salutation")
        AddMergeField("Location.Email", "Email Address")
        AddMergeField("Location.JobTitle", "Job Title")

    End Sub

    ''' <summary>
    ''' The child collection properties below must be set before ReplaceTX to have their tables
    ''' filled.
    ''' </summary>
    Public Property Equipment() As EquipmentBase
        Get
            Return m_objEquipment
        End Get
        Set(value As EquipmentBase)
            m_objEquipment = value
        End Set
    End Property

    Public Property DispatchParts() As DispatchParts
        Get
            Return m_objDispatchParts
        End Get
        Set(value As DispatchParts)
            m_objDispatchParts = value
        End Set
    End Property

    Public Property DispatchTechs() As DispatchTechs
        Get
            Return m_objDispatchTechs
        End Get
        Set(value As DispatchTechs)
            m_objDispatchTechs = value
        End Set
    End Property

    Public Property AgreementSubTasks() As AgreementSubTasks
        Get
            Return m_objAgreementSubTasks
        End Get
        Set(value As AgreementSubTasks)
            m_objAgreementSubTasks = value
        End Set
    End Property
    Public Property HistoryRecords() As HistoryRecords
        Get
            Return m_objHistoryRecords
        End Get
        Set(value As HistoryRecords)
            m_objHistoryRecords = value
        End Set
    End Property

End Class

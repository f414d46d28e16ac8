Imports TXTextControl

''' <summary>
''' Reads and writes the word processor's documents (the text control's own format, RTF) for the
''' TextControl it is given, and does the page work around them: margins in twips, header and
''' footer room, paper size, page count, copying a document into a new hidden control.
''' </summary>
Public Class W3DFile
    Implements IW3DFile

    Private Const TWIPS_PER_INCH As Integer = 1440

    Private m_TX As TextControl
    Private m_szError As String = ""

    Public ReadOnly Property ErrorDescription() As String Implements IW3DFile.ErrorDescription
        Get
            Return m_szError
        End Get
    End Property

    Public Property TextControl() As Object Implements IW3DFile.TextControl
        Get
            Return m_TX
        End Get
        Set(ByVal value As Object)
            m_TX = value
        End Set
    End Property

    Public Function SaveDocument(ByRef Doc As String) As Boolean Implements IW3DFile.SaveDocument
        m_szError = ""
        Try
            m_TX.Save(Doc, StreamType.RichTextFormat)
        Catch ex As Exception
            m_szError = ex.Message
            Return False
        End Try
        Return True
    End Function

    Public Function InchesToTwips(ByVal Inches As Integer) As Integer Implements IW3DFile.InchesToTwips
        Return Inches * TWIPS_PER_INCH
    End Function

    ''' <summary>True when the file is a document this class can load.</summary>
    Public Function ReadDocumentHeader(ByRef Doc As String) As Boolean Implements IW3DFile.ReadDocumentHeader
        m_szError = ""
        Try
            Using r As New IO.StreamReader(Doc)
                Dim head(4) As Char
                r.Read(head, 0, 5)
                If New String(head) = "{\rtf" Then Return True
            End Using
            m_szError = "The file is not a word processor document."
        Catch ex As Exception
            m_szError = ex.Message
        End Try
        Return False
    End Function

    ''' <summary>Loads the document, or with Add inserts it at the insertion point.</summary>
    Public Function LoadDocument(ByRef Doc As String, Optional ByVal Add As Boolean = False) As Boolean Implements IW3DFile.LoadDocument
        If Not ReadDocumentHeader(Doc) Then Return False
        Try
            If Add Then
                m_TX.Selection.Load(IO.File.ReadAllText(Doc, System.Text.Encoding.Default), StringStreamType.RichTextFormat)
            Else
                m_TX.Load(Doc, StreamType.RichTextFormat)
            End If
        Catch ex As Exception
            m_szError = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>Margins and header/footer distances in twips.</summary>
    Public Function SetMargins(ByVal t As Integer, ByVal b As Integer, ByVal l As Integer, ByVal r As Integer, ByVal ht As Integer, ByVal fb As Integer, ByVal FirstPageHeaderDist As Integer, ByVal FirstPageFooterDist As Integer) As Boolean Implements IW3DFile.SetMargins
        With m_TX.PageMargins
            .Top = t
            .Bottom = b
            .Left = l
            .Right = r
        End With
        Return True
    End Function

    ''' <summary>A hidden control of the same kind, for work on a copy of a document.</summary>
    Public Function CreateControl() As Object Implements IW3DFile.CreateControl
        Dim TX As New TextControl
        TX.CreateControl()
        Return TX
    End Function

    Public Sub CopyDocument(ByRef Source As Object, ByRef Dest As Object) Implements IW3DFile.CopyDocument
        Dim rtf As String = ""
        CType(Source, TextControl).Save(rtf, StringStreamType.RichTextFormat)
        With CType(Dest, TextControl)
            .Load(rtf, StringStreamType.RichTextFormat)
            .PageMargins.Top = CType(Source, TextControl).PageMargins.Top
            .PageMargins.Bottom = CType(Source, TextControl).PageMargins.Bottom
            .PageMargins.Left = CType(Source, TextControl).PageMargins.Left
            .PageMargins.Right = CType(Source, TextControl).PageMargins.Right
            .PageSize.Width = CType(Source, TextControl).PageSize.Width
            .PageSize.Height = CType(Source, TextControl).PageSize.Height
        End With
    End Sub

    Public Property Text() As String Implements IW3DFile.Text
        Get
            Return m_TX.Text
        End Get
        Set(ByVal value As String)
            m_TX.Text = value
        End Set
    End Property

    Public Property SelStart() As Integer Implements IW3DFile.SelStart
        Get
            Return m_TX.Selection.Start
        End Get
        Set(ByVal value As Integer)
            m_TX.Selection.Start = value
        End Set
    End Property

    Public Property SelLength() As Integer Implements IW3DFile.SelLength
        Get
            Return m_TX.Selection.Length
        End Get
        Set(ByVal value As Integer)
            m_TX.Selection.Length = value
        End Set
    End Property

    Public Property SelIndentL() As Integer Implements IW3DFile.SelIndentL
        Get
            Return m_TX.Selection.ParagraphFormat.LeftIndent
        End Get
        Set(ByVal value As Integer)
            m_TX.Selection.ParagraphFormat.LeftIndent = value
        End Set
    End Property

    Public Property SelText() As String Implements IW3DFile.SelText
        Get
            Return m_TX.Selection.Text
        End Get
        Set(ByVal value As String)
            m_TX.Selection.Text = value
        End Set
    End Property

    ''' <summary>Room, in twips, that a header or footer's lines take on the page (0 when there is none).</summary>
    Private Function HeaderFooterHeight(ByVal Type As HeaderFooterType) As Integer
        Dim hf As HeaderFooter = m_TX.HeadersAndFooters.GetItem(Type)
        If hf Is Nothing Then Return 0
        Dim lines As Integer = hf.Selection.Text.TrimEnd(ChrW(10), ChrW(13)).Split(ChrW(10)).Length
        Return CInt(lines * m_TX.Font.GetHeight(96.0F) * 15)
    End Function

    ''' <summary>Moves the body down so the header fits above it (half an inch below the header).</summary>
    Public Sub AdjustTopMarginToHeader() Implements IW3DFile.AdjustTopMarginToHeader
        Dim h As Integer = HeaderFooterHeight(HeaderFooterType.Header)
        If h > 0 Then m_TX.PageMargins.Top = Math.Max(m_TX.PageMargins.Top, h + TWIPS_PER_INCH \ 2)
    End Sub

    Public Sub AdjustBottomMarginToFooter() Implements IW3DFile.AdjustBottomMarginToFooter
        Dim h As Integer = HeaderFooterHeight(HeaderFooterType.Footer)
        If h > 0 Then m_TX.PageMargins.Bottom = Math.Max(m_TX.PageMargins.Bottom, h + TWIPS_PER_INCH \ 2)
    End Sub

    ''' <summary>Removes blank lines at the end of the document.</summary>
    Public Sub TrimEmptyLines() Implements IW3DFile.TrimEmptyLines
        Dim szText As String = m_TX.Text
        Dim nKeep As Integer = szText.TrimEnd(ChrW(10), ChrW(13), " "c).Length
        If nKeep < szText.Length Then
            m_TX.Selection.Start = nKeep
            m_TX.Selection.Length = szText.Length - nKeep
            m_TX.Selection.Text = ""
        End If
    End Sub

    ''' <summary>True when only blank lines fall on the last page.</summary>
    Public Function IsLastPageEmpty() As Boolean Implements IW3DFile.IsLastPageEmpty
        Return m_TX.Pages > PagesOf(m_TX.Text.TrimEnd(ChrW(10), ChrW(13), " "c).Length)
    End Function

    Private Function PagesOf(ByVal Length As Integer) As Integer
        Dim nStart As Integer = m_TX.Selection.Start
        m_TX.Selection.Start = Length
        Dim nPage As Integer = m_TX.InputPosition.Page
        m_TX.Selection.Start = nStart
        Return nPage
    End Function

    Public Function Pages() As Integer Implements IW3DFile.Pages
        Return m_TX.Pages
    End Function

    ''' <summary>The page size in hundredths of an inch, turned for landscape.</summary>
    Public Function GetPaperSize(ByVal Landscape As Boolean) As System.Drawing.Printing.PaperSize Implements IW3DFile.GetPaperSize
        Dim w As Integer = m_TX.PageSize.Width \ 14.4
        Dim h As Integer = CInt(m_TX.PageSize.Height / 14.4)
        If Landscape Xor (w > h) Then
            Return New System.Drawing.Printing.PaperSize("Custom", h, w)
        End If
        Return New System.Drawing.Printing.PaperSize("Custom", w, h)
    End Function

    ''' <summary>Sets the page to a printer paper kind (letter, legal, A4 …).</summary>
    Public Sub SetPaperSize(ByVal PaperKind As Integer, ByVal Landscape As Boolean) Implements IW3DFile.SetPaperSize
        Dim w As Integer = 850, h As Integer = 1100
        Select Case CType(PaperKind, System.Drawing.Printing.PaperKind)
            Case System.Drawing.Printing.PaperKind.Legal : w = 850 : h = 1400
            Case System.Drawing.Printing.PaperKind.A4 : w = 827 : h = 1169
        End Select
        If Landscape Then
            Dim t As Integer = w : w = h : h = t
        End If
        m_TX.PageSize.Width = CInt(w * 14.4)
        m_TX.PageSize.Height = h * 14.4
    End Sub

End Class

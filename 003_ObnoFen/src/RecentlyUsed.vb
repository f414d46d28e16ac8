' Keeps a most-recently-used list of items, each with a full name and last-use time, in a
' Collection keyed by item text with position 1 the newest. Add moves an item to the front. The
' XML property writes the list out, up to MaximumRecords entries, and reads it back in saved
' order; Load and Save move that XML to and from a file. Errors in adding, parsing and file access
' are swallowed, leaving the list as far as it got.
Option Explicit On
Public Class RecentlyUsed
    Implements IRecentlyUsed

    ''' <summary>
    ''' Keyed by Item, so each item text appears once; positional indexes are one-based.
    ''' </summary>
    Private m_MRU As New Collection
    ''' <summary>
    ''' Caps only the number of entries written by XML; the collection itself can grow past it.
    ''' </summary>
    Private m_MaxRecords As Integer = 50
    Private Class clsElement
        Private m_Item As String = ""
        Private m_FullName As String = ""

        Private m_LastUsed As Date

        Public Property Item() As String
            Get
                Item = m_Item
            End Get
            Set(ByVal Value As String)
                m_Item = Value

            End Set

        End Property
        Public Property FullName() As String
            Get
                FullName = m_FullName
            End Get
            Set(ByVal Value As String)
                m_FullName = Value

            End Set

        End Property
        Public Property LastUsed() As Date
            Get
                LastUsed = m_LastUsed
            End Get
            Set(ByVal Value As Date)
                m_LastUsed = Value

            End Set

        End Property
    End Class
    Private m_RemoveMissing As Boolean = False
    Public Property RemoveMissing() As Boolean Implements IRecentlyUsed.RemoveMissing
        Get
            RemoveMissing = m_RemoveMissing
        End Get
        Set(ByVal Value As Boolean)
            m_RemoveMissing = Value
        End Set

    End Property
    Public Sub Add(ByVal Item As String, ByVal FullName As String) Implements IRecentlyUsed.Add
        Try
            Dim objElement As clsElement

            ' An existing entry with the same key is removed first, so re-adding moves it to the
            ' front with a fresh timestamp.
            If m_MRU.Contains(Item) Then
                m_MRU.Remove(Item)
            End If
            objElement = New clsElement
            objElement.Item = Item
            objElement.FullName = FullName
            objElement.LastUsed = Now
            If m_MRU.Count = 0 Then
                m_MRU.Add(objElement, Item, , )

            Else
                ' Inserting before index 1 keeps the newest item first; an empty Collection has no
                ' index 1, hence the plain Add above.
                m_MRU.Add(objElement, Item, 1)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public ReadOnly Property Count() As Integer Implements IRecentlyUsed.Count
        Get
            Count = m_MRU.Count
        End Get
    End Property
    Public Sub Remove(ByVal Item As String) Implements IRecentlyUsed.Remove
        If m_MRU.Contains(Item) Then
            m_MRU.Remove(Item)
        End If
    End Sub
    Public ReadOnly Property FullName(ByVal Index As Integer) As String Implements IRecentlyUsed.FullName
        Get
            Dim objElement As clsElement

            ' Positional, one-based lookup; an index past Count raises.
            objElement = m_MRU(Index)

            FullName = objElement.FullName
        End Get

    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As String Implements IRecentlyUsed.Item
        Get
            Dim objElement As clsElement
            objElement = m_MRU(Index)

            Item = objElement.Item
        End Get
    End Property
    Public ReadOnly Property LastUsed(ByVal Index As Integer) As Date Implements IRecentlyUsed.LastUsed
        Get
            Dim objElement As clsElement
            objElement = m_MRU(Index)

            LastUsed = objElement.LastUsed

        End Get

    End Property
    Public Property MaximumRecords() As Integer Implements IRecentlyUsed.MaximumRecords
        Get
            MaximumRecords = m_MaxRecords
        End Get
        Set(ByVal Value As Integer)
            m_MaxRecords = Value
        End Set
    End Property
    Public Property XML() As String Implements IRecentlyUsed.XML
        Get
            Dim objElement As clsElement
            Dim lCount As Integer
            XML = ""

            lCount = m_MRU.Count
            If lCount > m_MaxRecords Then lCount = m_MaxRecords
            XML = "<MRU>" & vbCrLf
            ' Entries are written from position 1, newest first, and the setter restores them in
            ' the same order.
            For x As Integer = 1 To lCount
                objElement = m_MRU.Item(x)
                XML = XML & "  <Entry>" & vbCrLf
                XML = XML & "    <Item>" & XMLCode(objElement.Item) & "</Item>" & vbCrLf
                XML = XML & "    <FullName>" & XMLCode(objElement.FullName) & "</FullName>" & vbCrLf
                XML = XML & "    <LastUsed>" & XMLCode(objElement.LastUsed.ToString) & "</LastUsed>" & vbCrLf
                XML = XML & "  </Entry>" & vbCrLf
            Next
            XML = XML & "</MRU>" & vbCrLf
        End Get
        Set(ByVal Value As String)
            Dim objXML As New XMLTools
            Dim objElement As clsElement
            Dim lCount As Integer
            Try
                ' The existing list is cleared before parsing, so a bad document leaves it empty
                ' or partly filled.
                m_MRU.Clear()
                objXML.Doc = Value
                objXML.TagName = "Entry"
                lCount = objXML.Records
                For x As Integer = 1 To lCount
                    objElement = New clsElement
                    objElement.Item = objXML.FieldValue(x, "Item")
                    objElement.FullName = objXML.FieldValue(x, "FullName")
                    ' LastUsed is read back from the text written by Date.ToString, converted
                    ' implicitly.
                    objElement.LastUsed = objXML.FieldValue(x, "LastUsed")
                    If m_RemoveMissing Then
                        ' Dir returns an empty string when no file matches FullName, so with
                        ' RemoveMissing set, entries for missing files are dropped.
                        If Len(Dir(objElement.FullName)) > 0 Then
                            m_MRU.Add(objElement, objElement.Item)
                        End If
                    Else
                        ' A duplicate Item key throws, which stops the load at that entry.
                        m_MRU.Add(objElement, objElement.Item)
                    End If
                Next
                objXML.Dispose()
            Catch ex As Exception

            End Try
        End Set
    End Property
    Public Sub Load(ByVal File As String) Implements IRecentlyUsed.Load
        'Attempts to load the XML from the specified file
        Try
            Dim str As IO.StreamReader
            str = New IO.StreamReader(File)
            ' Assigning XML parses the file contents; a missing or unreadable file throws before
            ' this, leaving the list unchanged.
            XML = str.ReadToEnd
            str.Close()
            str.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    Public Sub Save(ByVal File As String) Implements IRecentlyUsed.Save
        'Attempts to save the XML to the specified file
        Try
            Dim str As IO.StreamWriter
            str = New IO.StreamWriter(File)
            ' Reading XML here builds the document from the current list.
            str.Write(XML)
            str.Close()
            str.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    Public Sub Dispose() Implements IRecentlyUsed.Dispose
        m_MRU.Clear()
    End Sub
End Class

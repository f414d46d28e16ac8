' Holds an in-memory description of a database schema (tables with their fields and indexes,
' stored procedures, views and foreign keys). It loads that description from a tab-separated text
' file, an embedded resource, or a live ADO, OLE DB or SQL Server connection, writes it back to
' text, and generates DDL statements. Tables, fields, indexes, procedures and views live in arrays
' that keep one empty slot at the end. Each collection is walked through a shared cursor
' (CurTable, CurField, CurIndex, CurProc, CurView) that the First, Next, Select and Add methods
' move. Almost every property and SQL generator acts on whatever the cursors point at, so callers
' select a table, then a field or index, before reading, changing or scripting it. Most edits
' clear Saved, while Save and successful text loads set it again.
Imports System.IO
Imports System.Data.OleDb
Imports System.Reflection
Imports SolveTia

''' ---------------------------------------------------------------------------------------
''' <summary>
''' Contains persistent storage for all the tables, procedures and views
''' in the database.
''' </summary>
''' <remarks>
''' </remarks>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DBStructure

    ''' <summary>
    ''' Picks the SQL dialect for generated statements and the type mapping used by the schema
    ''' loaders; Jet output omits the dbo schema prefix and caps text columns at 255 characters.
    ''' </summary>
    Public Enum eDBType
        '! Microsoft SQL Server
        dbTypeSql = 0
        '! Microsoft Access
        dbTypeJet = 1
    End Enum
    ''' <summary>
    ''' The numeric values are written as integers in the Field lines of the saved file and read
    ''' back with Val, so renumbering members changes how existing files load.
    ''' </summary>
    Public Enum eFieldTypes
        '! Text field (character)
        FieldText = 0
        '! Integer field (number)
        fieldInteger = 1
        '! Decimal field (number)
        fieldDouble = 2
        '! Memo field (Sql Text, Access Memo)
        fieldMemo = 3
        '! Date/Time field
        fieldDate = 4
        '! Boolean field
        fieldBoolean = 5
        '! Binary field
        fieldBinary = 6
        '! Single precision float field
        fieldSingle = 7
    End Enum

    ''' <summary>
    ''' Plain data for one constraint; the column properties hold the column list exactly as it is
    ''' pasted into the FOREIGN KEY and REFERENCES clauses, for example "CustomerID" or "A, B".
    ''' </summary>
    Public Class ForeignKey
        Public Property Name As String
        Public Property ForeignKeyTable As String
        Public Property ForeignKeyColumns As String
        Public Property PrimaryKeyTable As String
        Public Property PrimaryKeyColumns As String
    End Class

    Private varDBType As eDBType
    ''' <summary>
    ''' Tables in insertion order; the last element is always an empty placeholder that the next
    ''' TableAdd fills before growing the array.
    ''' </summary>
    Private varTable() As TableStruct
    ''' <summary>
    ''' Cursor into varTable read by the table properties, all field and index methods and the SQL
    ''' generators; TableFirst, TableNext, TableSelect and TableAdd move it.
    ''' </summary>
    Private CurTable As Integer
    ''' <summary>
    ''' Position in the current table's Fields; it is not reset when CurTable changes, so call
    ''' FieldFirst or FieldSelect after selecting another table.
    ''' </summary>
    Private CurField As Integer
    Private CurIndex As Integer
    ''' <summary>
    ''' Procedures and views use the same trailing-placeholder layout as varTable.
    ''' </summary>
    Private varProcedure() As ProcStruct
    Private varView() As ViewStruct
    Private CurProc As Integer
    Private CurView As Integer
    ''' <summary>
    ''' True when memory matches what was last saved or loaded; most setters and Add/Delete methods
    ''' clear it.
    ''' </summary>
    Private varSaved As Boolean
    ''' <summary>
    ''' Read only by SQLCreateIndex, to add CLUSTERED to an index named PrimaryKey.
    ''' </summary>
    Private m_bClusteredRequired As Boolean = False
    ''' <summary>
    ''' Foreign keys are kept as objects in a list rather than in the cursor arrays; Save writes
    ''' them and LoadFromStream rebuilds them, but the schema loaders leave the list untouched.
    ''' </summary>
    Private m_ForeignKeys As New System.Collections.Generic.List(Of ForeignKey)

    Public Property ClusteredRequired() As Boolean
        Get
            Return m_bClusteredRequired
        End Get
        Set(ByVal Value As Boolean)
            m_bClusteredRequired = Value
        End Set
    End Property
    ''' <summary>
    ''' Set before loading a schema: the ADO and OLE DB loaders choose their type mapping from it,
    ''' LoadSQLSchema accepts only dbTypeSql, and the SQL generators choose Jet or SQL Server syntax
    ''' from it.
    ''' </summary>
    Public Property DatabaseType() As eDBType
        Get
            Return varDBType
        End Get
        Set(ByVal eNew As eDBType)
            varDBType = eNew
        End Set
    End Property
    ''' <summary>
    ''' The public setter lets callers mark the structure clean or dirty themselves.
    ''' </summary>
    Public Property Saved() As Boolean
        Get
            Return varSaved
        End Get
        Set(ByVal Value As Boolean)
            varSaved = Value
        End Set
    End Property

#Region "Table methods"
    ''' <summary>
    ''' Fields and Indexes each keep a trailing empty slot as well; the constructor and TableAdd
    ''' ReDim them to one element so field and index methods never meet a Nothing array.
    ''' </summary>
    Private Structure TableStruct
        Dim TableName As String
        Dim TableDesc As String
        Dim Fields() As FieldStruct
        Dim Indexes() As IndexStruct
    End Structure

    ''' <summary>
    ''' Edits the description of the table at CurTable; with the cursor on the placeholder it edits
    ''' that slot, which TableAdd later overwrites.
    ''' </summary>
    Public Property TableDesc() As String
        Get
            Return varTable(CurTable).TableDesc
        End Get
        Set(ByVal vNewValue As String)
            varTable(CurTable).TableDesc = vNewValue
            Saved = False
        End Set
    End Property
    Public ReadOnly Property TableName() As String
        Get
            Return varTable(CurTable).TableName
        End Get
    End Property
    'Constructor
    Public Sub New()
        ' Starts with only the empty placeholder in each array, so iteration returns an empty name
        ' at once and the first Add fills slot 0.
        ReDim varTable(0)
        ReDim varTable(0).Fields(0)
        ReDim varTable(0).Indexes(0)
        ReDim varTable(0).Indexes(0).IndexField(0)
        ReDim varProcedure(0)
        ReDim varView(0)

        ' A new, empty structure counts as saved.
        Saved = True
    End Sub

    'Table Add
    Public Function TableAdd(ByVal TableName As String, ByVal TableDesc As String) As Boolean
        Dim x As Integer
        ' TableSelect scans the list; when the name exists it leaves CurTable on the existing
        ' table and the add is refused with False.
        If TableSelect(TableName) Then
            TableAdd = False
        Else
            TableAdd = True
            ' The placeholder at the upper bound receives the new table, then the array grows by
            ' one so a fresh placeholder follows it.
            x = UBound(varTable)
            varTable(x).TableName = TableName
            varTable(x).TableDesc = TableDesc
            x = x + 1
            ReDim Preserve varTable(x)
            ' The new placeholder gets one-element Fields and Indexes arrays so later FieldAdd or
            ' IndexAdd calls can take UBound on them.
            ReDim varTable(x).Fields(0)
            ReDim varTable(x).Indexes(0)
            ReDim varTable(x).Indexes(0).IndexField(0)
            ' Leaves the cursor on the new table, so table properties can be set straight after
            ' the call.
            TableSelect(TableName)
            Saved = False
        End If
    End Function
    'Table First
    Public Function TableFirst() As String
        ' Resets the cursor; with no tables this returns the placeholder's empty name, which
        ' callers treat as the end of the list.
        CurTable = 0
        TableFirst = varTable(CurTable).TableName
    End Function
    'Table Next
    Public Function TableNext() As String
        ' Stops on the upper bound or on the placeholder's empty name; callers loop until an empty
        ' string, so a table with an empty name would end iteration there.
        If CurTable < UBound(varTable) Then
            CurTable = CurTable + 1
            TableNext = varTable(CurTable).TableName
        Else
            TableNext = ""
        End If
    End Function
    'Table Select
    Public Function TableSelect(ByVal TableName As String) As Boolean
        Dim x As String

        x = TableFirst()
        ' Case-insensitive linear search, e.g. "orders" matches "Orders"; on no match the cursor
        ' stays on the first empty-named slot, normally the placeholder, which is where the Add
        ' methods write.
        Do Until UCase(TableName) = UCase(x) Or Len(x) = 0
            x = TableNext()
        Loop
        If UCase(TableName) = UCase(x) Then
            TableSelect = True
        Else
            TableSelect = False
        End If
    End Function
    'Table Delete
    Public Sub TableDelete()
        ' Removes the table at CurTable by shifting later entries, placeholder included, down one
        ' slot and shrinking the array; CurTable must point at a real table and afterwards
        ' addresses the following one. Example: [A, B, placeholder] with CurTable 0 becomes [B,
        ' placeholder].
        Dim x As Integer
        For x = CurTable + 1 To UBound(varTable)
            varTable(x - 1) = varTable(x)
        Next
        x = UBound(varTable) - 1
        ReDim Preserve varTable(x)
        ' Re-blanks the new last slot and gives it a fresh one-element Fields array so it acts as
        ' the placeholder.
        varTable(x).TableName = ""
        varTable(x).TableDesc = ""
        ReDim varTable(x).Fields(0)
        Saved = False
    End Sub
#End Region
#Region "Procedures"
    ''' <summary>
    ''' ProcText holds the body with each CRLF replaced by {CR}, the form Save writes so each
    ''' procedure stays on one line of the file.
    ''' </summary>
    Private Structure ProcStruct
        Dim ProcName As String
        Dim ProcText As String
    End Structure

    Public Property ProcedureText() As String
        Get
            Dim szOriginal As String = varProcedure(CurProc).ProcText
            Dim x As Integer
            ' Decodes by replacing every {CR} marker with CRLF; e.g. a stored "SELECT 1{CR}GO"
            ' comes back as two lines.
            x = InStr(szOriginal, "{CR}")
            Do Until x = 0
                ' Mid from x + 4 skips the four-character marker.
                szOriginal = Left(szOriginal, x - 1) + vbCrLf + Mid(szOriginal, x + 4)
                x = InStr(szOriginal, "{CR}")
            Loop
            Return szOriginal
        End Get
        Set(ByVal vNewValue As String)
            Dim x As Integer

            ' Writes into the slot at CurProc, so ProcedureAdd must select the procedure before
            ' assigning; lone CR or LF characters are stored unchanged.
            varProcedure(CurProc).ProcText = vNewValue
            x = InStr(varProcedure(CurProc).ProcText, vbCrLf)
            Do Until x = 0
                ' Mid from x + 2 skips both characters of the CRLF pair.
                varProcedure(CurProc).ProcText = Left(varProcedure(CurProc).ProcText, x - 1) + "{CR}" + Mid(varProcedure(CurProc).ProcText, x + 2)
                x = InStr(varProcedure(CurProc).ProcText, vbCrLf)
            Loop
            Saved = False

        End Set
    End Property
    Public ReadOnly Property ProcedureName() As String
        Get
            Return varProcedure(CurProc).ProcName
        End Get
    End Property
    'Procedure Add
    Public Function ProcedureAdd(ByVal ProcName As String, ByVal Procedure As String) As Boolean
        Dim x As Integer
        ' A name already present (ignoring case) leaves the list unchanged and returns False.
        If ProcedureSelect(ProcName) Then
            ProcedureAdd = False
        Else
            ProcedureAdd = True
            x = UBound(varProcedure)
            ' Order matters: the name goes into the placeholder first, ProcedureSelect then moves
            ' CurProc onto it, and only then can the ProcedureText setter encode the body into
            ' that slot.
            varProcedure(x).ProcName = ProcName
            ProcedureSelect(ProcName)
            ProcedureText = Procedure
            ' Growing afterwards restores the trailing placeholder while CurProc stays on the new
            ' procedure.
            x = x + 1
            ReDim Preserve varProcedure(x)
            Saved = False
        End If
    End Function
    'Procedure First
    Public Function ProcedureFirst() As String
        CurProc = 0
        ProcedureFirst = varProcedure(CurProc).ProcName
    End Function
    'Procedure Next
    Public Function ProcedureNext() As String
        ' Same end-of-list rules as TableNext.
        If CurProc < UBound(varProcedure) Then
            CurProc = CurProc + 1
            ProcedureNext = varProcedure(CurProc).ProcName
        Else
            ProcedureNext = ""
        End If
    End Function
    'Procedure Select
    Public Function ProcedureSelect(ByVal ProcName As String) As Boolean
        Dim x As String

        x = ProcedureFirst()
        ' Case-insensitive scan like TableSelect; on no match CurProc rests on the first
        ' empty-named slot.
        Do Until UCase(ProcName) = UCase(x) Or Len(x) = 0
            x = ProcedureNext()
        Loop
        If UCase(ProcName) = UCase(x) Then
            ProcedureSelect = True
        Else
            ProcedureSelect = False
        End If
    End Function
    'Procedure Delete
    Public Sub ProcedureDelete()
        ' Shifts later procedures down over CurProc and drops the last slot, then blanks the new
        ' last slot as the placeholder; CurProc must point at a real procedure.
        Dim x As Integer
        For x = CurProc + 1 To UBound(varProcedure)
            varProcedure(x - 1) = varProcedure(x)
        Next
        x = UBound(varProcedure) - 1
        ReDim Preserve varProcedure(x)
        varProcedure(x).ProcName = ""
        varProcedure(x).ProcText = ""
        Saved = False
    End Sub
#End Region

#Region "View methods"
    ''' <summary>
    ''' ViewText uses the same {CR} encoding as procedure text so each view fits on one saved line.
    ''' </summary>
    Private Structure ViewStruct
        Dim ViewName As String
        Dim ViewText As String
    End Structure

    Public Property ViewText() As String
        Get
            Dim szOriginal As String = varView(CurView).ViewText
            Dim x As Integer
            ' Decodes {CR} markers back to CRLF, as ProcedureText does.
            x = InStr(szOriginal, "{CR}")
            Do Until x = 0
                szOriginal = Left(szOriginal, x - 1) + vbCrLf + Mid(szOriginal, x + 4)
                x = InStr(szOriginal, "{CR}")
            Loop
            Return szOriginal
        End Get
        Set(ByVal vNewValue As String)
            Dim x As Integer

            ' Writes into the slot at CurView, so ViewAdd selects the view before assigning; each
            ' CRLF becomes {CR}.
            varView(CurView).ViewText = vNewValue
            x = InStr(varView(CurView).ViewText, vbCrLf)
            Do Until x = 0
                varView(CurView).ViewText = Left(varView(CurView).ViewText, x - 1) + "{CR}" + Mid(varView(CurView).ViewText, x + 2)
                x = InStr(varView(CurView).ViewText, vbCrLf)
            Loop
            Saved = False

        End Set
    End Property
    Public ReadOnly Property ViewName() As String
        Get
            Return varView(CurView).ViewName
        End Get
    End Property
    'View Add
    Public Function ViewAdd(ByVal ViewName As String, ByVal View As String) As Boolean
        Dim x As Integer
        ' Same order as ProcedureAdd: name into the placeholder, select it, set the encoded text,
        ' then grow to add a new placeholder; duplicates return False.
        If ViewSelect(ViewName) Then
            ViewAdd = False
        Else
            ViewAdd = True
            x = UBound(varView)
            varView(x).ViewName = ViewName
            ViewSelect(ViewName)
            ViewText = View
            x = x + 1
            ReDim Preserve varView(x)
            Saved = False
        End If
    End Function
    'View First
    Public Function ViewFirst() As String
        CurView = 0
        ViewFirst = varView(CurView).ViewName
    End Function
    'View Next
    Public Function ViewNext() As String
        If CurView < UBound(varView) Then
            CurView = CurView + 1
            ViewNext = varView(CurView).ViewName
        Else
            ViewNext = ""
        End If
    End Function
    'View Select
    Public Function ViewSelect(ByVal ViewName As String) As Boolean
        Dim x As String

        x = ViewFirst()
        ' Case-insensitive scan; on no match CurView rests on the first empty-named slot.
        Do Until UCase(ViewName) = UCase(x) Or Len(x) = 0
            x = ViewNext()
        Loop
        If UCase(ViewName) = UCase(x) Then
            ViewSelect = True
        Else
            ViewSelect = False
        End If
    End Function
    'View Delete
    Public Sub ViewDelete()
        Dim x As Integer
        ' Shifts later views over CurView and shrinks the array, then blanks the new last slot;
        ' CurView must point at a real view.
        For x = CurView + 1 To UBound(varView)
            varView(x - 1) = varView(x)
        Next
        x = UBound(varView) - 1
        ReDim Preserve varView(x)
        varView(x).ViewName = ""
        varView(x).ViewText = ""
        Saved = False
    End Sub
#End Region
#Region "Field methods"
    ''' <summary>
    ''' FieldOKNull is 1 for a nullable column and 0 for NOT NULL; FieldSize is the character
    ''' length, or 0 when the loader found none or one over 100000.
    ''' </summary>
    Private Structure FieldStruct
        Dim FieldName As String
        Dim FieldType As eFieldTypes
        Dim FieldSize As Integer
        Dim FieldDesc As String
        Dim FieldOKNull As Integer
    End Structure
    ''' <summary>
    ''' Every field property acts on Fields(CurField) of the table at CurTable, so select both
    ''' first.
    ''' </summary>
    Public Property FieldType() As eFieldTypes
        Get
            Return varTable(CurTable).Fields(CurField).FieldType
        End Get
        Set(ByVal vNewValue As eFieldTypes)
            varTable(CurTable).Fields(CurField).FieldType = vNewValue
            Saved = False
        End Set
    End Property
    ''' <summary>
    ''' The size is stored as Integer but passed through as Short, so this property only carries
    ''' sizes from -32768 to 32767; a larger stored size overflows when read here.
    ''' </summary>
    Public Property FieldSize() As Short
        Get
            Return varTable(CurTable).Fields(CurField).FieldSize
        End Get
        Set(ByVal vNewValue As Short)
            varTable(CurTable).Fields(CurField).FieldSize = vNewValue
            Saved = False
        End Set
    End Property
    Public Property FieldDesc() As String
        Get
            Return varTable(CurTable).Fields(CurField).FieldDesc
        End Get
        Set(ByVal vNewValue As String)
            varTable(CurTable).Fields(CurField).FieldDesc = vNewValue
            Saved = False
        End Set
    End Property
    Public Property FieldOKNull() As Integer
        Get
            Return varTable(CurTable).Fields(CurField).FieldOKNull
        End Get
        Set(ByVal vNewValue As Integer)
            ' Date and binary fields are always stored as nullable (1) whatever value is passed,
            ' so set FieldType before FieldOKNull; FieldAdd writes the member directly and does
            ' not apply this rule.
            If FieldType = eFieldTypes.fieldDate Or FieldType = eFieldTypes.fieldBinary Then
                varTable(CurTable).Fields(CurField).FieldOKNull = 1
            Else
                varTable(CurTable).Fields(CurField).FieldOKNull = vNewValue
            End If
            Saved = False
        End Set
    End Property
    Public ReadOnly Property FieldName() As String
        Get
            Return varTable(CurTable).Fields(CurField).FieldName
        End Get
    End Property

    'Field Add
    Public Function FieldAdd(ByVal TableName As String, ByVal FieldName As String, ByVal FieldType As eFieldTypes, ByVal FieldSize As Integer, ByVal FieldDesc As String, ByVal OKNull As Integer, ByVal OrdinalPos As Integer) As Boolean
        Dim x As Integer
        ' Refuses an unknown table or a field name already present (ignoring case); the duplicate
        ' check scans fields only until the first empty name.
        If TableSelect(TableName) = False Then
            FieldAdd = False
        ElseIf FieldSelect(FieldName) Then
            FieldAdd = False
        Else
            FieldAdd = True
            ' OrdinalPos 0 appends into the trailing placeholder; a 1-based position writes
            ' straight into slot OrdinalPos - 1, overwriting any field there and leaving empty
            ' slots before it when it lies past the end.
            If OrdinalPos = 0 Then
                x = UBound(varTable(CurTable).Fields)
            Else
                x = OrdinalPos - 1
            End If
            ' Growing to x + 1 keeps an empty slot after the written one. Example: Fields [ID,
            ' placeholder] (upper bound 1) and OrdinalPos 4 give x = 3, the array grows to 0..4,
            ' slots 1, 2 and 4 stay empty and the field lands in slot 3.
            If x >= UBound(varTable(CurTable).Fields) Then
                ReDim Preserve varTable(CurTable).Fields(x + 1)
            End If
            varTable(CurTable).Fields(x).FieldName = FieldName
            varTable(CurTable).Fields(x).FieldType = FieldType
            varTable(CurTable).Fields(x).FieldSize = FieldSize
            varTable(CurTable).Fields(x).FieldDesc = FieldDesc
            varTable(CurTable).Fields(x).FieldOKNull = OKNull
            ' Moves CurField to the new field when no empty slot precedes it; otherwise the scan
            ' stops on the first gap.
            FieldSelect(FieldName)
            Saved = False
        End If
    End Function
    'Field Delete
    Public Sub FieldDelete()
        ' Removes the field at CurField by shifting later fields down and shrinking Fields by one,
        ' so CurField then addresses the following field; it leaves Saved unchanged.
        Dim x As Integer
        For x = CurField + 1 To UBound(varTable(CurTable).Fields)
            varTable(CurTable).Fields(x - 1) = varTable(CurTable).Fields(x)
        Next
        ReDim Preserve varTable(CurTable).Fields(UBound(varTable(CurTable).Fields) - 1)
    End Sub
    'Fist field
    Public Function FieldFirst() As String
        CurField = 0
        FieldFirst = varTable(CurTable).Fields(CurField).FieldName
    End Function
    'Next field
    Public Function FieldNext() As String
        ' Iteration ends at the first empty name, so fields after a gap left by FieldAdd are not
        ' reached until the gap is deleted.
        If CurField < UBound(varTable(CurTable).Fields) Then
            CurField = CurField + 1
            FieldNext = varTable(CurTable).Fields(CurField).FieldName
        Else
            FieldNext = ""
        End If
    End Function
    'Field select
    Public Function FieldSelect(ByVal FieldName As String) As Boolean
        Dim x As String
        x = FieldFirst()
        ' Case-insensitive scan within the table at CurTable.
        Do Until UCase(FieldName) = UCase(x) Or Len(x) = 0
            x = FieldNext()
        Loop
        If UCase(FieldName) = UCase(x) Then
            FieldSelect = True
        Else
            FieldSelect = False
        End If
    End Function
#End Region
#Region "ForeignKey methods"
    ''' <summary>
    ''' Returns the live list, so callers add or remove keys directly; such edits do not change
    ''' Saved.
    ''' </summary>
    Public ReadOnly Property ForeignKeys() As System.Collections.Generic.List(Of ForeignKey)
        Get
            Return m_ForeignKeys
        End Get
    End Property
#End Region
#Region "Index methods"
    ''' <summary>
    ''' Columns are held either as a '+'-joined string in IndexFields (from the text file) or one
    ''' per position in IndexField (from the schema loaders, which pass an empty IndexFields).
    ''' IndexDropped exists only in memory; Save does not write it.
    ''' </summary>
    Private Structure IndexStruct
        Dim IndexName As String
        Dim IndexFields As String
        Dim IndexUnique As Integer
        Dim IndexField() As String
        Dim IndexDropped As Boolean
    End Structure

    Public Property IndexFields() As String
        Get
            Dim i As Integer
            ' When the joined string is empty it is built from IndexField, skipping empty entries;
            ' e.g. IndexField ["ID", "", "Name"] yields "ID+Name". The built string is not stored
            ' back.
            If Len(varTable(CurTable).Indexes(CurIndex).IndexFields) = 0 Then
                IndexFields = ""
                For i = 0 To UBound(varTable(CurTable).Indexes(CurIndex).IndexField)
                    If Len(varTable(CurTable).Indexes(CurIndex).IndexField(i)) > 0 Then
                        If Len(IndexFields) > 0 Then
                            IndexFields = IndexFields & "+"
                        End If
                        IndexFields = IndexFields & varTable(CurTable).Indexes(CurIndex).IndexField(i)
                    End If
                Next
            Else
                Return varTable(CurTable).Indexes(CurIndex).IndexFields
            End If
        End Get
        Set(ByVal vNewValue As String)
            ' A non-empty value set here takes precedence over the IndexField entries.
            varTable(CurTable).Indexes(CurIndex).IndexFields = vNewValue
            Saved = False
        End Set
    End Property
    ''' <summary>
    ''' 1 means unique; SQLCreateIndex tests for exactly 1.
    ''' </summary>
    Public Property IndexUnique() As Integer
        Get
            Return varTable(CurTable).Indexes(CurIndex).IndexUnique
        End Get
        Set(ByVal vNewValue As Integer)
            varTable(CurTable).Indexes(CurIndex).IndexUnique = vNewValue
            Saved = False
        End Set
    End Property
    Public ReadOnly Property IndexName() As String
        Get
            Return varTable(CurTable).Indexes(CurIndex).IndexName
        End Get
    End Property
    ''' <summary>
    ''' Changing this flag leaves Saved as it is.
    ''' </summary>
    Public Property IndexDropped() As Boolean
        Get
            Return varTable(CurTable).Indexes(CurIndex).IndexDropped
        End Get
        Set(ByVal newval As Boolean)
            varTable(CurTable).Indexes(CurIndex).IndexDropped = newval
        End Set
    End Property

    'Index add
    Public Function IndexAdd(ByVal TableName As String, ByVal IndexName As String, ByVal IndexFields As String, ByVal unique As Integer, ByVal OrdinalPos As Integer) As Boolean
        Dim x As Integer

        ' Same rules as FieldAdd: an unknown table or existing index name returns False,
        ' OrdinalPos 0 appends into the placeholder and a 1-based position writes slot OrdinalPos
        ' - 1.
        If TableSelect(TableName) = False Then
            IndexAdd = False
        ElseIf IndexSelect(IndexName) Then
            IndexAdd = False
        Else
            IndexAdd = True
            If OrdinalPos = 0 Then
                x = UBound(varTable(CurTable).Indexes)
            Else
                x = OrdinalPos - 1
            End If
            If x >= UBound(varTable(CurTable).Indexes) Then
                ' The new trailing slot also gets a one-element IndexField array, so the
                ' IndexFields getter can take UBound on it.
                ReDim Preserve varTable(CurTable).Indexes(x + 1)
                ReDim Preserve varTable(CurTable).Indexes(x + 1).IndexField(0)
            End If
            varTable(CurTable).Indexes(x).IndexName = IndexName
            ' IndexField entries in the slot are not cleared; an empty IndexFields makes the
            ' getter fall back to them.
            varTable(CurTable).Indexes(x).IndexFields = IndexFields
            varTable(CurTable).Indexes(x).IndexUnique = unique
            ' Leaves CurIndex on the new index unless an empty slot precedes it.
            IndexSelect(IndexName)
            Saved = False
        End If

    End Function
    'Index Delete
    Public Sub IndexDelete()
        Dim x As Integer
        ' Shifts later indexes over CurIndex and shrinks the array by one; like FieldDelete it
        ' leaves Saved unchanged.
        For x = CurIndex + 1 To UBound(varTable(CurTable).Indexes)
            varTable(CurTable).Indexes(x - 1) = varTable(CurTable).Indexes(x)
        Next
        ReDim Preserve varTable(CurTable).Indexes(UBound(varTable(CurTable).Indexes) - 1)
    End Sub
    'Fist Index
    Public Function IndexFirst() As String
        CurIndex = 0
        IndexFirst = varTable(CurTable).Indexes(CurIndex).IndexName
    End Function
    'Next Index
    Public Function IndexNext() As String
        If CurIndex < UBound(varTable(CurTable).Indexes) Then
            CurIndex = CurIndex + 1
            IndexNext = varTable(CurTable).Indexes(CurIndex).IndexName
        Else
            IndexNext = ""
        End If
    End Function
    'Index select
    Public Function IndexSelect(ByVal IndexName As String) As Boolean
        Dim x As String

        x = IndexFirst()
        ' Case-insensitive; index names are looked up only within the table at CurTable.
        Do Until UCase(IndexName) = UCase(x) Or Len(x) = 0
            x = IndexNext()
        Loop
        If UCase(IndexName) = UCase(x) Then
            IndexSelect = True
        Else
            IndexSelect = False
        End If
    End Function
    'Index fields
    Public Sub IndexField(ByVal OrdinalPos As Integer, ByVal vNewValue As String)
        ' Sets the column at a 0-based position of the current index, growing the array when the
        ' position is past its end. Example: positions 0 and 1 set to "A" and "B" make IndexFields
        ' read "A+B" while the joined string is empty.
        If OrdinalPos > UBound(varTable(CurTable).Indexes(CurIndex).IndexField) Then
            ReDim Preserve varTable(CurTable).Indexes(CurIndex).IndexField(OrdinalPos)
        End If
        varTable(CurTable).Indexes(CurIndex).IndexField(OrdinalPos) = vNewValue
        Saved = False
    End Sub
#End Region
    '------------------------------------------------------------------
    ' Save to file.
    Public Sub Save(ByVal Filename As String)
        Dim savetable, savefield, saveindex As Integer
        Dim objTextStreamWriter As StreamWriter
        Dim tt, fld, ind As String

        ' The walk below moves CurTable, CurField and CurIndex, so they are kept here and restored
        ' at the end; CurProc and CurView stay where their loops stop.
        savetable = CurTable
        savefield = CurField
        saveindex = CurIndex

        ' File stuff
        objTextStreamWriter = New StreamWriter(Filename)
        'Tables
        tt = TableFirst()
        ' One tab-separated record per line, tag first; Field and Index lines follow their Table
        ' line because the loader attaches them to the most recent table.
        Do Until Len(tt) = 0
            objTextStreamWriter.WriteLine("Table" + vbTab + tt + vbTab + TableDesc)
            fld = FieldFirst
            Do Until Len(fld) = 0
                ' Field record: name, type as its enum number, size, description and nullable
                ' flag; a NOT NULL integer ID of size 0 writes Field, ID, 1, 0, an empty
                ' description and 0, separated by tabs.
                objTextStreamWriter.WriteLine("Field" + vbTab + fld + vbTab & CInt(FieldType) & vbTab & FieldSize & vbTab & FieldDesc & vbTab & CStr(FieldOKNull))
                fld = FieldNext
            Loop
            ind = IndexFirst
            Do Until Len(ind) = 0
                ' IndexFields returns the '+'-joined column list, so indexes built column by
                ' column from a schema are written in the same form as ones loaded from a file.
                objTextStreamWriter.WriteLine("Index" + vbTab + ind + vbTab + IndexFields + vbTab + CStr(IndexUnique))
                ind = IndexNext
            Loop
            tt = TableNext()
        Loop

        'Procedures
        ProcedureFirst()
        ' ProcedureFirst is called only to move the cursor; the loop reads ProcedureName until the
        ' empty placeholder.
        Do Until Len(ProcedureName) = 0
            ' The raw stored text is written, still holding {CR} markers instead of line breaks,
            ' so each procedure stays on one line; the loader passes it through ProcedureAdd
            ' unchanged because it has no CRLF.
            objTextStreamWriter.WriteLine("Procedure" + vbTab + varProcedure(CurProc).ProcName + vbTab + varProcedure(CurProc).ProcText)
            ProcedureNext()
        Loop

        'Views
        ViewFirst()
        Do Until Len(ViewName) = 0
            objTextStreamWriter.WriteLine("View" + vbTab + varView(CurView).ViewName + vbTab + varView(CurView).ViewText)
            ViewNext()
        Loop

        ' Foreign keys are written in list order, five values after the tag.
        For Each objKey As ForeignKey In m_ForeignKeys
            objTextStreamWriter.WriteLine("ForeignKey" & vbTab & objKey.Name & vbTab & objKey.ForeignKeyTable _
                            & vbTab & objKey.ForeignKeyColumns & vbTab & objKey.PrimaryKeyTable _
                            & vbTab & objKey.PrimaryKeyColumns)
        Next

        objTextStreamWriter.Close()

        CurTable = savetable
        CurField = savefield
        CurIndex = saveindex
        ' The file now matches memory.
        Saved = True
    End Sub

    '------------------------------------------------------------------
    ' Load database structure from an external file.
    Public Function LoadExternal(ByVal szFilename As String) As Boolean
        Dim objTextStreamReader As StreamReader

        ' A missing file makes the StreamReader constructor throw to the caller; LoadFromStream
        ' reads the reader's base stream directly.
        objTextStreamReader = New StreamReader(szFilename)
        Dim bResult As Boolean
        bResult = LoadFromStream(objTextStreamReader.BaseStream)
        objTextStreamReader.Close()
        ' Returns True whatever LoadFromStream reported; a failed parse shows only as Saved being
        ' False.
        Return True
    End Function

    Private Function LoadFromStream(ByVal stream As Stream) As Boolean
        ' Holds the name from the most recent Table line so following Field and Index lines attach
        ' to it.
        Dim TableName As String = ""
        'Reset the variables
        ReDim varTable(0)
        ReDim varTable(0).Fields(0)
        ReDim varTable(0).Indexes(0)
        ReDim varTable(0).Indexes(0).IndexField(0)
        ReDim varProcedure(0)
        ReDim varView(0)
        CurTable = 0
        CurField = 0
        CurIndex = 0
        m_ForeignKeys.Clear()
        Try
            Dim objTextStreamReader As New StreamReader(stream)
            Dim instring As String
            'Parse header
            Do
                instring = objTextStreamReader.ReadLine
                If Not instring Is Nothing Then
                    ' A line with fewer tab-separated parts than its tag needs raises an index
                    ' error, which the Catch turns into False while keeping whatever was loaded
                    ' before it.
                    Dim values() As String = instring.Split(vbTab)
                    Select Case values(0)
                        Case "Table"
                            TableName = values(1)
                            TableAdd(TableName, values(2))
                        Case "Field"
                            ' Val turns the numeric columns back into numbers, giving 0 for
                            ' non-numeric text; OrdinalPos 0 appends in file order, and a repeated
                            ' field name is refused by FieldAdd.
                            FieldAdd(TableName, values(1), Val(values(2)), Val(values(3)), values(4), Val(values(5)), 0)
                        Case "Index"
                            IndexAdd(TableName, values(1), values(2), Val(values(3)), 0)
                        Case "Procedure"
                            ' The text arrives already {CR}-encoded, so ProcedureAdd stores it as
                            ' is.
                            ProcedureAdd(values(1), values(2))
                        Case "View"
                            ViewAdd(values(1), values(2))
                        Case "ForeignKey"
                            Dim objKey As New ForeignKey
                            objKey.Name = values(1)
                            objKey.ForeignKeyTable = values(2)
                            objKey.ForeignKeyColumns = values(3)
                            objKey.PrimaryKeyTable = values(4)
                            objKey.PrimaryKeyColumns = values(5)
                            m_ForeignKeys.Add(objKey)
                        ' Unknown tags and blank lines fall through here.
                        Case Else
                            'ignore
                    End Select
                End If
            Loop Until instring Is Nothing
            objTextStreamReader.Close()
            ' A complete read marks the structure as saved.
            Saved = True
            Return True
        Catch ex As Exception
            Saved = False
            Return False
        End Try
    End Function

    ' Use embedded database structure
    Public Function Load() As Boolean
        ' A missing resource gives a Nothing stream; the StreamReader constructor in
        ' LoadFromStream then throws inside its Try, so Load returns False.
        Return LoadFromStream(GetEmbeddedStructure())
    End Function

    Public Function LoadClassicADOSchema(ByVal dbADO As DatabaseConnection) As Boolean
        Dim rstSrc As ADODB.Recordset
        Dim rstSrc2 As ADODB.Recordset
        Dim rstTables As ADODB.Recordset
        Dim TableName As String = ""
        'Reset the variables
        ReDim varTable(0)
        ReDim varTable(0).Fields(0)
        ReDim varTable(0).Indexes(0)
        ReDim varTable(0).Indexes(0).IndexField(0)
        ReDim varProcedure(0)
        ReDim varView(0)
        CurTable = 0
        CurField = 0
        CurIndex = 0

        'Tables
        rstTables = dbADO.OpenSchema(ADODB.SchemaEnum.adSchemaTables)
        ' Only rows typed TABLE are added, so views and system tables are skipped; a repeated name
        ' is refused by TableAdd.
        Do While rstTables.EOF() = False
            If rstTables.Fields("TABLE_TYPE").Value = "TABLE" Then
                TableAdd(rstTables.Fields("TABLE_NAME").Value, "")
            End If
            rstTables.MoveNext()
        Loop
        rstTables.Close()

        'Columns
        rstSrc = dbADO.OpenSchema(ADODB.SchemaEnum.adSchemaColumns)
        Do While rstSrc.EOF() = False
            ' Columns of tables not added above are skipped; TableSelect also positions CurTable
            ' for FieldAdd.
            If TableSelect(rstSrc.Fields("TABLE_NAME").Value) Then
                Dim FieldName As String
                FieldName = rstSrc.Fields("COLUMN_NAME").Value

                Dim eft As eFieldTypes
                ' The mapping depends on DatabaseType: SQL Server accepts both ADO char types and
                ' timestamps, Jet only wide char and adDate; small integers are read as Boolean on
                ' both.
                If Me.DatabaseType = eDBType.dbTypeSql Then
                    Select Case CType(rstSrc.Fields("DATA_TYPE").Value, ADODB.DataTypeEnum)
                        Case ADODB.DataTypeEnum.adChar, ADODB.DataTypeEnum.adWChar
                            'Added check, to not use text field with max length
                            If rstSrc.Fields("CHARACTER_MAXIMUM_LENGTH").Value > 100000 Then
                                ' e.g. a length of 2147483647 maps to fieldMemo, 50 to FieldText.
                                eft = eFieldTypes.fieldMemo
                            Else
                                eft = eFieldTypes.FieldText
                            End If
                        Case ADODB.DataTypeEnum.adSingle
                            eft = eFieldTypes.fieldSingle
                        Case ADODB.DataTypeEnum.adDouble
                            eft = eFieldTypes.fieldDouble
                        Case ADODB.DataTypeEnum.adInteger
                            eft = eFieldTypes.fieldInteger
                        Case ADODB.DataTypeEnum.adDBTimeStamp
                            eft = eFieldTypes.fieldDate
                        Case ADODB.DataTypeEnum.adBinary
                            eft = eFieldTypes.fieldBinary
                        Case ADODB.DataTypeEnum.adSmallInt
                            eft = eFieldTypes.fieldBoolean
                        Case Else
                            ' 99 lies outside eFieldTypes and marks an unsupported type; such
                            ' columns are skipped below, leaving a gap at their ordinal position.
                            eft = 99
                    End Select
                ElseIf Me.DatabaseType = eDBType.dbTypeJet Then
                    Select Case CType(rstSrc.Fields("DATA_TYPE").Value, ADODB.DataTypeEnum)
                        Case ADODB.DataTypeEnum.adWChar
                            'The CHARACTER_MAXIMUM_LENGTH is unreliable when < 256
                            If rstSrc.Fields("CHARACTER_MAXIMUM_LENGTH").Value > 100000 Or rstSrc.Fields("CHARACTER_MAXIMUM_LENGTH").Value = 0 Then
                                eft = eFieldTypes.fieldMemo
                            Else
                                eft = eFieldTypes.FieldText
                            End If
                        Case ADODB.DataTypeEnum.adSingle
                            eft = eFieldTypes.fieldSingle
                        Case ADODB.DataTypeEnum.adDouble
                            eft = eFieldTypes.fieldDouble
                        Case ADODB.DataTypeEnum.adInteger
                            eft = eFieldTypes.fieldInteger
                        Case ADODB.DataTypeEnum.adDate
                            eft = eFieldTypes.fieldDate
                        Case ADODB.DataTypeEnum.adBinary
                            eft = eFieldTypes.fieldBinary
                        Case ADODB.DataTypeEnum.adSmallInt
                            eft = eFieldTypes.fieldBoolean
                        Case Else
                            eft = 99
                    End Select
                End If

                Dim sFieldSize As Integer
                ' Null lengths (non-text columns) and lengths over 100000 are stored as 0.
                If rstSrc.Fields("CHARACTER_MAXIMUM_LENGTH").Value Is DBNull.Value Then
                    sFieldSize = 0
                ElseIf rstSrc.Fields("CHARACTER_MAXIMUM_LENGTH").Value > 100000 Then
                    sFieldSize = 0
                Else
                    sFieldSize = CType(rstSrc.Fields("CHARACTER_MAXIMUM_LENGTH").Value, Integer)
                End If

                Dim nullok As Integer
                ' IS_NULLABLE arrives as a Boolean here; True maps to 1.
                If rstSrc.Fields("IS_NULLABLE").Value = True Then
                    nullok = 1
                Else
                    nullok = 0
                End If
                If Not eft = 99 Then
                    ' ORDINAL_POSITION places each field at its 1-based column slot, so field
                    ' order follows the table definition rather than row order.
                    FieldAdd(rstSrc.Fields("TABLE_NAME").Value, FieldName, CType(eft, eFieldTypes), sFieldSize, "", nullok, CType(rstSrc.Fields("ORDINAL_POSITION").Value, Integer))
                End If
            End If
            rstSrc.MoveNext()
        Loop
        rstSrc.Close()

        'Indexes
        rstSrc2 = dbADO.OpenSchema(ADODB.SchemaEnum.adSchemaIndexes)
        Do While rstSrc2.EOF() = False
            ' Only indexes in the dbo schema are taken.
            If rstSrc2.Fields("TABLE_SCHEMA").Value = "dbo" Then
                TableName = rstSrc2.Fields("TABLE_NAME").Value
                If TableSelect(TableName) Then
                    Dim IndexName As String
                    Dim OrdinalPos As Integer
                    Dim sIndexUnique As Integer
                    Dim IndexField As String
                    IndexName = rstSrc2.Fields("INDEX_NAME").Value
                    ' Converts the 1-based key position to the 0-based slot used by IndexField.
                    OrdinalPos = rstSrc2.Fields("ORDINAL_POSITION").Value - 1
                    If rstSrc2.Fields("UNIQUE").Value = True Then
                        sIndexUnique = 1
                    Else
                        sIndexUnique = 0
                    End If
                    IndexField = rstSrc2.Fields("COLUMN_NAME").Value
                    ' One row arrives per index column, so the index is added on its first row and
                    ' later rows only select it; IndexAdd gets an empty column string so
                    ' IndexFields is built from IndexField.
                    If IndexSelect(IndexName) = False Then
                        IndexAdd(TableName, IndexName, "", sIndexUnique, 0)
                    End If
                    Me.IndexField(OrdinalPos, IndexField)
                End If
            End If
            rstSrc2.MoveNext()
        Loop
        rstSrc2.Close()

        'Remove extraneous records that don't match the database, and empty records
        'from the loop above
        Dim mi As Integer
        Dim mj As Integer
        ' Removes the empty slots left by skipped columns. The inner loop runs from the last real
        ' slot down, skipping the placeholder, so each deletion shifts only entries already
        ' checked. Example: [ID, empty, Name, placeholder] checks slot 2, then deletes slot 1,
        ' leaving [ID, Name, placeholder].
        For mj = 0 To UBound(varTable)
            CurTable = mj
            For mi = UBound(varTable(CurTable).Fields) - 1 To 0 Step -1
                CurField = mi
                If Len(varTable(CurTable).Fields(CurField).FieldName) = 0 Then
                    FieldDelete()
                End If
            Next mi
        Next mj
        'Reset the variables
        CurTable = 0
        CurField = 0
        CurIndex = 0
        Return True
    End Function
    '------------------------------------------------------------------
    ' Load the database structure from the active Access database.
    Public Function LoadADOSchema(ByVal db As OleDbConnection) As Boolean
        'Reset the variables
        CurTable = 0
        CurField = 0
        CurIndex = 0
        ReDim varTable(0)
        ReDim varTable(0).Fields(0)
        ReDim varTable(0).Indexes(0)
        ReDim varTable(0).Indexes(0).IndexField(0)
        ReDim varProcedure(0)
        ReDim varView(0)

        'Tables
        Dim dtTables As DataTable = db.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        For row As Int16 = 0 To dtTables.Rows.Count - 1 Step 1
            Dim dr As DataRow
            dr = dtTables.Rows(row)

            If dr.Item("TABLE_TYPE") = "TABLE" Then
                TableAdd(CStr(dr.Item("TABLE_NAME")), "")
            End If
        Next row

        'Columns
        Dim dtColumns As DataTable = db.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object(3) {})
        For row As Int16 = 0 To dtColumns.Rows.Count - 1 Step 1
            Dim dr As DataRow
            dr = dtColumns.Rows(row)
            If TableSelect(CStr(dr.Item("TABLE_NAME"))) Then
                Dim FieldName As String
                FieldName = CStr(dr.Item("COLUMN_NAME"))

                Dim eft As eFieldTypes
                If DatabaseType = eDBType.dbTypeSql Then
                    ' SQL Server mapping: the two hex DATA_TYPE codes take the text branch, the
                    ' others are compared with ADODB type constants.
                    Select Case (CInt(dr.Item("DATA_TYPE")))
                        Case &H81, &H82
                            'Added check, to not use text field with max length
                            If dr("CHARACTER_MAXIMUM_LENGTH") > 100000 Then
                                eft = eFieldTypes.fieldMemo
                            Else
                                eft = eFieldTypes.FieldText
                            End If
                        Case ADODB.DataTypeEnum.adSingle
                            eft = eFieldTypes.fieldSingle
                        Case ADODB.DataTypeEnum.adDouble
                            eft = eFieldTypes.fieldDouble
                        Case ADODB.DataTypeEnum.adInteger
                            eft = eFieldTypes.fieldInteger
                        Case ADODB.DataTypeEnum.adDBTimeStamp
                            eft = eFieldTypes.fieldDate
                        Case ADODB.DataTypeEnum.adBinary
                            eft = eFieldTypes.fieldBinary
                        Case ADODB.DataTypeEnum.adSmallInt
                            eft = eFieldTypes.fieldBoolean
                        Case Else
                            eft = 99
                    End Select
                ElseIf DatabaseType = eDBType.dbTypeJet Then
                    Select Case (CInt(dr.Item("DATA_TYPE")))
                        Case ADODB.DataTypeEnum.adWChar
                            'The CHARACTER_MAXIMUM_LENGTH is unreliable when < 256
                            If dr("CHARACTER_MAXIMUM_LENGTH") > 100000 Or dr("CHARACTER_MAXIMUM_LENGTH") = 0 Then
                                eft = eFieldTypes.fieldMemo
                            Else
                                eft = eFieldTypes.FieldText
                            End If
                        Case ADODB.DataTypeEnum.adSingle
                            eft = eFieldTypes.fieldSingle
                        Case ADODB.DataTypeEnum.adDouble
                            eft = eFieldTypes.fieldDouble
                        Case ADODB.DataTypeEnum.adInteger
                            eft = eFieldTypes.fieldInteger
                        Case ADODB.DataTypeEnum.adDate
                            eft = eFieldTypes.fieldDate
                        Case ADODB.DataTypeEnum.adBinary
                            eft = eFieldTypes.fieldBinary
                        Case ADODB.DataTypeEnum.adSmallInt
                            eft = eFieldTypes.fieldBoolean
                        Case Else
                            eft = 99
                    End Select
                End If

                Dim sFieldSize As Integer
                Try
                    ' Any failure while reading or comparing the length, such as on a null value,
                    ' falls back to 0; values over 100000 also become 0.
                    If dr("CHARACTER_MAXIMUM_LENGTH") Is Nothing Then
                        sFieldSize = 0
                    ElseIf dr("CHARACTER_MAXIMUM_LENGTH") > 100000 Then
                        sFieldSize = 0
                    Else
                        sFieldSize = CInt(dr("CHARACTER_MAXIMUM_LENGTH"))
                    End If
                Catch ex As Exception
                    sFieldSize = 0
                End Try
                Dim nullok As Integer
                ' OLE DB reports IS_NULLABLE as a Boolean.
                If dr("IS_NULLABLE") = True Then
                    nullok = 1
                Else
                    nullok = 0
                End If
                If Not eft = 99 Then
                    ' Fields are placed by ORDINAL_POSITION; unsupported types leave gaps that the
                    ' cleanup pass removes.
                    FieldAdd(CStr(dr.Item("TABLE_NAME")), FieldName, eft, sFieldSize, "", nullok, _
                        CInt(dr.Item("ORDINAL_POSITION")))
                End If
            End If
        Next row

        'Indexes
        Dim dtIndexes As DataTable = db.GetOleDbSchemaTable(OleDbSchemaGuid.Indexes, New Object(3) {})
        For row As Int16 = 0 To dtIndexes.Rows.Count - 1 Step 1
            Dim dr As DataRow
            dr = dtIndexes.Rows(row)
            ' Only index rows whose TABLE_SCHEMA is dbo are used.
            If dr.Item("TABLE_SCHEMA") = "dbo" Then
                Dim TableName As String
                TableName = CStr(dr.Item("TABLE_NAME"))
                If TableSelect(TableName) Then
                    Dim IndexName As String
                    Dim OrdinalPos As Integer
                    Dim sIndexUnique As Integer
                    Dim IndexField As String
                    IndexName = CStr(dr.Item("INDEX_NAME"))
                    OrdinalPos = dr.Item("ORDINAL_POSITION") - 1
                    If dr.Item("UNIQUE") = True Then
                        sIndexUnique = 1
                    Else
                        sIndexUnique = 0
                    End If
                    IndexField = CStr(dr.Item("COLUMN_NAME"))
                    ' Each row is one column of an index: the first row creates it, later ones
                    ' only set their column at ORDINAL_POSITION - 1.
                    If IndexSelect(IndexName) = False Then
                        IndexAdd(TableName, IndexName, "", sIndexUnique, 0)
                    End If
                    Me.IndexField(OrdinalPos, IndexField)
                End If
            End If
        Next row

        'Remove extraneous records that don't match the database, and empty records
        'from the loop above
        Dim mi As Integer
        Dim mj As Integer
        ' Same backward removal of empty field slots as in LoadClassicADOSchema.
        For mj = 0 To UBound(varTable)
            CurTable = mj
            For mi = UBound(varTable(CurTable).Fields) - 1 To 0 Step -1
                CurField = mi
                If Len(varTable(CurTable).Fields(CurField).FieldName) = 0 Then
                    FieldDelete()
                End If
            Next mi
        Next mj
        'Reset the variables
        CurTable = 0
        CurField = 0
        CurIndex = 0
        Return True
    End Function



    '------------------------------------------------------------------
    ' Load the database structure from the active SQL database.
    Public Function LoadSQLSchema(ByVal db As SqlClient.SqlConnection) As Boolean
        ' Same reset as the other loaders; foreign keys keep their contents.
        CurTable = 0
        CurField = 0
        CurIndex = 0
        ReDim varTable(0)
        ReDim varTable(0).Fields(0)
        ReDim varTable(0).Indexes(0)
        ReDim varTable(0).Indexes(0).IndexField(0)
        ReDim varProcedure(0)
        ReDim varView(0)

        'Tables
        Dim dtTables As DataTable = db.GetSchema("Tables")
        For row As Int16 = 0 To dtTables.Rows.Count - 1 Step 1
            Dim dr As DataRow
            dr = dtTables.Rows(row)

            ' GetSchema reports ordinary tables as BASE TABLE, so views are excluded.
            If dr.Item("TABLE_TYPE") = "BASE TABLE" Then
                TableAdd(CStr(dr.Item("TABLE_NAME")), "")
            End If
        Next row

        'Columns
        Dim dtColumns As DataTable = db.GetSchema("Columns")
        For row As Int16 = 0 To dtColumns.Rows.Count - 1 Step 1
            Dim dr As DataRow
            dr = dtColumns.Rows(row)
            If TableSelect(CStr(dr.Item("TABLE_NAME"))) Then
                Dim FieldName As String
                FieldName = CStr(dr.Item("COLUMN_NAME"))

                Dim eft As eFieldTypes
                If DatabaseType = eDBType.dbTypeSql Then
                    ' DATA_TYPE is a type name here, compared in lower case so "VarChar" matches
                    ' "varchar"; decimal maps to fieldSingle, float to fieldDouble and smallint to
                    ' fieldBoolean.
                    Select Case (dr.Item("DATA_TYPE").ToString.ToLower())
                        Case "char", "varchar", "text"
                            'Added check, to not use text field with max length
                            If dr("CHARACTER_MAXIMUM_LENGTH") > 100000 Then
                                eft = eFieldTypes.fieldMemo
                            Else
                                eft = eFieldTypes.FieldText
                            End If
                        Case "decimal", "single"
                            eft = eFieldTypes.fieldSingle
                        Case "float"
                            eft = eFieldTypes.fieldDouble
                        Case "int"
                            eft = eFieldTypes.fieldInteger
                        Case "datetime"
                            eft = eFieldTypes.fieldDate
                        Case "binary", "image"
                            eft = eFieldTypes.fieldBinary
                        Case "smallint"
                            eft = eFieldTypes.fieldBoolean
                        Case Else
                            ' Unlisted type names are passed to ShowMessageBox and the column is
                            ' then skipped through the 99 marker.
                            modUtilsBase.ShowMessageBox(CStr(dr.Item("DATA_TYPE")), MsgBoxStyle.OkOnly, Nothing)
                            eft = 99
                    End Select
                Else
                    ' A Jet setting stops the load here, with the tables already added but no
                    ' fields.
                    Throw New ApplicationException("Unsupported database type " & DatabaseType.ToString)
                End If

                Dim sFieldSize As Integer
                Try
                    If dr("CHARACTER_MAXIMUM_LENGTH") Is Nothing Then
                        sFieldSize = 0
                    ElseIf dr("CHARACTER_MAXIMUM_LENGTH") > 100000 Then
                        sFieldSize = 0
                    Else
                        sFieldSize = CInt(dr("CHARACTER_MAXIMUM_LENGTH"))
                    End If
                Catch ex As Exception
                    sFieldSize = 0
                End Try

                Dim nullok As Integer
                ' IS_NULLABLE is text here; anything other than NO counts as nullable.
                If dr.Item("IS_NULLABLE") <> "NO" Then
                    nullok = 1
                Else
                    nullok = 0
                End If
                If Not eft = 99 Then
                    FieldAdd(CStr(dr.Item("TABLE_NAME")), FieldName, eft, sFieldSize, "", nullok, CInt(dr.Item("ORDINAL_POSITION")))
                End If
            End If
        Next row

        'Indexes.
        'OK, unfortunately, the GetSchema("Indexes") doesn't seem to work the way we need it to.
        Dim sql As String = "SELECT SCHEMA_NAME(o.schema_id) AS schemaname, o.name AS table_name, i.name AS index_name, c.name AS column_name, i.is_primary_key, i.is_unique_constraint, i.is_unique, ic.key_ordinal AS ordinal_position" & _
        vbTab & "FROM sys.indexes i INNER JOIN sys.objects o ON i.object_id = o.object_id" & _
        " INNER JOIN sys.index_columns ic ON (ic.object_id = i.object_id and ic.index_id = i.index_id)" & _
        " INNER JOIN sys.columns c ON (c.object_id = i.object_id and c.column_id = ic.column_id) "
        ' The query joins sys.indexes to the owning object, its index columns and the column
        ' names, giving one row per key column across all schemas; the tab before FROM serves as
        ' whitespace, and key_ordinal is the 1-based column position.
        Dim dtIndexes As DataTable
        ' Using disposes the adapter; Fill opens the connection itself when it is closed and
        ' closes it again afterwards.
        Using da = New SqlClient.SqlDataAdapter(sql, db)
            dtIndexes = New DataTable
            da.Fill(dtIndexes)
        End Using
        For row As Int16 = 0 To dtIndexes.Rows.Count - 1 Step 1
            Dim dr As DataRow
            dr = dtIndexes.Rows(row)
            Dim TableName As String
            ' The aliases are lower case; DataRow lookup by name falls back to a case-insensitive
            ' match, so these upper-case names find them.
            TableName = CStr(dr("TABLE_NAME"))
            If TableSelect(TableName) Then
                Dim IndexName As String
                Dim OrdinalPos As Integer
                Dim sIndexUnique As Integer
                Dim IndexField As String
                IndexName = CStr(dr("INDEX_NAME"))
                OrdinalPos = dr("ORDINAL_POSITION") - 1
                ' is_unique maps to 1 or 0.
                If dr("IS_UNIQUE") = True Then
                    sIndexUnique = 1
                Else
                    sIndexUnique = 0
                End If
                IndexField = CStr(dr("COLUMN_NAME"))
                If IndexSelect(IndexName) = False Then
                    IndexAdd(TableName, IndexName, "", sIndexUnique, 0)
                End If
                Me.IndexField(OrdinalPos, IndexField)
            End If
        Next row

        'Remove extraneous records that don't match the database, and empty records
        'from the loop above
        For CurTable = 0 To UBound(varTable)
            For CurField = UBound(varTable(CurTable).Fields) - 1 To 0 Step -1
                If Len(varTable(CurTable).Fields(CurField).FieldName) = 0 Then
                    FieldDelete()
                End If
            Next CurField
        Next CurTable
        'Reset the variables
        CurTable = 0
        CurField = 0
        CurIndex = 0
        Return True
    End Function

    '------------------------------------------------------------------
    ' Generate the SQL needed to create the specified table.
    ' This routine is not database independent.
    Public Function SQLCreateTable() As String
        Dim SQL As String
        Dim first As Boolean, f As String
        Dim savefield As Integer

        ' SQLCreateField reads CurField, so the loop below moves it and it is restored afterwards;
        ' CurTable picks the table.
        savefield = CurField

        ' Jet gets a bare bracketed name, SQL Server the dbo schema prefix.
        If DatabaseType = eDBType.dbTypeJet Then
            SQL = "CREATE TABLE [" + varTable(CurTable).TableName + "] ("
        Else
            SQL = "CREATE TABLE dbo.[" & varTable(CurTable).TableName & "] ("
        End If
        first = True
        f = FieldFirst()
        Do Until Len(f) = 0
            If first Then
                first = False
            Else
                SQL = SQL + ", "
            End If
            ' Example: fields ID (integer, NOT NULL) and Name (text, size 50, nullable) on SQL
            ' Server give CREATE TABLE dbo.[T] ([ID] INTEGER NOT NULL, [Name] VARCHAR(50)).
            SQL = SQL + SQLCreateField()
            f = FieldNext()
        Loop
        SQL = SQL + ")"

        CurField = savefield
        Return SQL
    End Function
    '------------------------------------------------------------------
    ' Generate the SQL needed to create the specified table field.
    ' This routine is not database independent.
    Public Function SQLCreateField() As String
        Dim SQL, FieldName As String

        ' Builds the column definition for Fields(CurField) of the current table; SQLCreateTable,
        ' SQLCreateAlterAdd and SQLCreateAlterUpdate all reuse it.
        FieldName = varTable(CurTable).Fields(CurField).FieldName
        SQL = "[" + FieldName + "] "
        Select Case FieldType
            Case eFieldTypes.FieldText
                ' Jet text is capped at 255, so size 300 gives VARCHAR(255) on Jet but
                ' VARCHAR(300) on SQL Server.
                If varDBType = eDBType.dbTypeJet And FieldSize > 255 Then
                    SQL = SQL + "VARCHAR(255)"
                Else
                    SQL = SQL + "VARCHAR(" & FieldSize & ")"
                End If
            ' Single and double share DOUBLE PRECISION, and Boolean becomes SMALLINT, which the
            ' loaders read back as Boolean.
            Case eFieldTypes.fieldDouble, eFieldTypes.fieldSingle
                SQL = SQL + "DOUBLE PRECISION"
            Case eFieldTypes.fieldDate
                SQL = SQL + "DATETIME"
            Case eFieldTypes.fieldInteger
                SQL = SQL + "INTEGER"
            Case eFieldTypes.fieldMemo
                SQL = SQL + "TEXT"
            Case eFieldTypes.fieldBoolean
                SQL = SQL + "SMALLINT"
            Case eFieldTypes.fieldBinary
                SQL = SQL + "IMAGE"
        End Select
        ' Only a flag of exactly 0 adds NOT NULL; any other value leaves the column nullable.
        If FieldOKNull = 0 Then
            SQL += " NOT NULL"
        End If
        Return SQL
    End Function
    '------------------------------------------------------------------
    ' Generate the SQL needed to create the specified table index.
    ' This routine is not database independent.
    Public Function SQLCreateIndex() As String
        Dim szTableName, szIndexName As String
        Dim SQL As String
        Dim first As Boolean
        Dim Fields() As String
        Dim i As Integer

        ' Scripts the index at CurIndex of the table at CurTable.
        szTableName = varTable(CurTable).TableName
        szIndexName = varTable(CurTable).Indexes(CurIndex).IndexName
        SQL = "CREATE "
        If IndexUnique = 1 Then
            SQL = SQL + "UNIQUE "
        End If
        ' CLUSTERED is added only when ClusteredRequired is set and the index is named PrimaryKey.
        If ClusteredRequired And szIndexName = "PrimaryKey" Then
            SQL = SQL + "CLUSTERED "
        End If
        If varDBType = eDBType.dbTypeJet Then
            SQL = SQL + "INDEX [" + szIndexName + "] ON [" + szTableName + "] ("
        Else
            SQL = SQL + "INDEX [" + szIndexName + "] ON dbo.[" + szTableName + "] ("
        End If
        first = True
        ' Columns come from IndexFields, so both the joined string and per-position entries work,
        ' and empty pieces such as in "A++B" are skipped. Example: unique IX on T with "A+B" on
        ' SQL Server gives CREATE UNIQUE INDEX [IX] ON dbo.[T] ([A], [B]).
        Fields = IndexFields.Split("+")

        For i = 0 To UBound(Fields)
            If Len(Fields(i)) > 0 Then
                If first Then
                    first = False
                Else
                    SQL = SQL + ", "
                End If
                SQL = SQL + "[" + Fields(i) + "]"
            End If
        Next
        SQL = SQL + ")"
        Return SQL
    End Function
    '------------------------------------------------------------------
    ' Generate the SQL needed to add a column to an existing table...
    ' best I can come up with.
    ' This routine is not database independent.
    Public Function SQLCreateAlterAdd() As String
        'Use standard field creation.
        Dim SQL As String
        ' The table name is bracketed without a schema prefix for both database types.
        SQL = "ALTER TABLE [" + TableName + "] ADD "
        SQL += SQLCreateField()
        'Adding something to an existing table must have a default value if
        'it is not optional.
        If DatabaseType = eDBType.dbTypeSql And FieldOKNull = 0 Then
            Select Case FieldType
                Case eFieldTypes.FieldText, eFieldTypes.fieldMemo
                    SQL += " DEFAULT ''"
                Case eFieldTypes.fieldInteger, eFieldTypes.fieldDouble, eFieldTypes.fieldBoolean
                    SQL += " DEFAULT 0"
            End Select
        End If

        Return SQL
    End Function
    '------------------------------------------------------------------
    ' Generate the SQL needed to update a column of an existing table.
    ' This routine is not database independent.
    Public Function SQLCreateAlterUpdate() As String
        Dim SQL As String
        ' Redefines the current field with the same definition SQLCreateField gives a new column,
        ' NOT NULL included.
        SQL = "ALTER TABLE [" + TableName + "] ALTER COLUMN "
        SQL += SQLCreateField()
        Return SQL
    End Function
    '------------------------------------------------------------------
    ' Generate the SQL needed to update a column of an existing table.
    ' This routine is not database independent.
    Public Function SQLCreateUpdateDefaults() As String
        Dim SQL As String
        ' Only Jet NOT NULL fields produce a statement, otherwise the result is empty; for a text
        ' field Name in T it gives UPDATE [T] SET [Name] = '' WHERE [Name] is null.
        If DatabaseType = eDBType.dbTypeJet And FieldOKNull = 0 Then
            SQL = "UPDATE [" + TableName + "] SET [" + FieldName + "] = "
            Select Case FieldType
                Case eFieldTypes.FieldText, eFieldTypes.fieldMemo
                    SQL += "''"
                Case eFieldTypes.fieldInteger, eFieldTypes.fieldDouble, eFieldTypes.fieldBoolean
                    SQL += "0"
                Case Else
                    SQL = ""
            End Select
            SQL += " WHERE [" + FieldName + "] is null"
        Else
            SQL = ""
        End If
        Return SQL
    End Function
    '------------------------------------------------------------------
    ' Generate the SQL needed to drop the specified table.
    ' This routine is not database independent.
    Public Function SQLCreateDropTable() As String
        Dim SQL As String
        ' Uses the table at CurTable.
        SQL = "DROP TABLE [" & TableName & "]"
        Return SQL
    End Function
    '------------------------------------------------------------------
    ' Generate the SQL needed to drop the specified field.
    ' This routine is not database independent.
    Public Function SQLCreateDropField() As String
        Dim SQL As String
        ' Uses the current table and field.
        SQL = "ALTER TABLE [" & TableName & "] DROP COLUMN [" & FieldName & "]"
        Return SQL
    End Function
    '------------------------------------------------------------------
    ' Generate the SQL needed to drop the specified index.
    ' This routine is not database independent.
    Public Function SQLCreateDropIndex() As String
        Dim SQL As String
        ' Uses the current index and its table.
        SQL = "DROP INDEX [" & IndexName & "] ON [" & TableName & "]"
        Return SQL
    End Function
    '------------------------------------------------------------------
    ' Generate the SQL needed to add a foreign key constraint to the database
    ' This function is not database independent
    Public Function SQLCreateAddForeignKeyConstraint(ByVal objKey As ForeignKey) As String
        Dim builder As New System.Text.StringBuilder

        With objKey
            ' Both tables are always qualified with dbo and the column lists go in unbracketed as
            ' stored. Example: FK_O_C from Orders(CustomerID) to Customers(ID) gives ALTER TABLE
            ' [dbo].[Orders] ADD CONSTRAINT [FK_O_C] FOREIGN KEY(CustomerID) REFERENCES
            ' [dbo].[Customers] (ID).
            builder.Append("ALTER TABLE [dbo].[")
            builder.Append(.ForeignKeyTable)
            builder.Append("] ADD CONSTRAINT ")
            builder.Append("[")
            builder.Append(.Name)
            builder.Append("] ")
            builder.Append("FOREIGN KEY(")
            builder.Append(.ForeignKeyColumns)
            builder.Append(") ")
            builder.Append("REFERENCES [dbo].[")
            builder.Append(.PrimaryKeyTable)
            builder.Append("] ")
            builder.Append("(")
            builder.Append(.PrimaryKeyColumns)
            builder.Append(")")
        End With


        Return builder.ToString
    End Function
    '------------------------------------------------------------------
    ' Generate the SQL needed to drop a foreign key constraint from the database
    ' This function is not database independent
    Public Function SQLCreateDropForeignKeyConstraint(ByVal objKey As ForeignKey) As String
        Dim builder As New System.Text.StringBuilder

        With objKey
            ' Only the foreign key table and constraint name are needed to drop it.
            builder.Append("ALTER TABLE [dbo].[")
            builder.Append(.ForeignKeyTable)
            builder.Append("] DROP CONSTRAINT [")
            builder.Append(.Name)
            builder.Append("]")
        End With

        Return builder.ToString

    End Function

    Private Function GetEmbeddedStructure() As Stream
        Dim objAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim szAssemblyFullName As String
        szAssemblyFullName = objAssembly.FullName
        ' Strip version, culture, ... tags from the full name
        Dim pos As Integer
        ' FullName has the form "Name, Version=..., Culture=..., PublicKeyToken=..."; the text
        ' before the first comma is the simple name used as the resource prefix.
        pos = InStr(szAssemblyFullName, ",")
        Dim szAssemblyName As String
        szAssemblyName = Left(szAssemblyFullName, pos - 1)

        ' Returns Nothing when no resource of that name is embedded.
        Return objAssembly.GetManifestResourceStream(szAssemblyName & ".dbtables.txt")
    End Function
End Class

' Holds one board's configuration (its name, left- and right-side technician lists, schedule range
' and increment, zoom, zone and priority ranges, date mode, display option and terms) and moves it
' between the database and XML transfer. The XmlObjectTransfer attributes mark SetProperties,
' Load, Save(Screen) and Delete as entry points, and SetProperties or SetConnection must supply
' the connection before any of the others run. Load reads a row from ViewDispatchBoardSetup and
' takes technicians from an XML Techs column or, when that is empty, from twenty numbered
' Tech/TechName/Left columns. Save validates and then writes the row to DispScrn, truncating
' fields to fixed lengths and re-encoding the technicians as XML. Save(Screen) first adds a
' duplicate-name check and afterwards raises a table update flag.
Imports System.Xml.Serialization
Imports System.Xml
Imports ObnoFen.XmlObjectTransfer
Imports System.Xml.Linq

<Serializable> <Request("DispatchBoardSetupRequest")> <Response("DispatchBoardSetupResponse")> _
Public Class DispatchBoardSetup

    ''' <summary>
    ''' Used by Load, Save and Delete. It is excluded from serialization, so on a deserialized
    ''' instance it stays Nothing until SetProperties or SetConnection runs.
    ''' </summary>
    <NonSerialized> Private m_Conn As SolveTia.DatabaseConnection = Nothing

    ''' <summary>
    ''' Takes the connection from the properties object passed in by the XmlObjectTransfer layer.
    ''' This must happen before the select, update or delete methods are called.
    ''' </summary>
    <XmlObjectTransfer.SetPropertiesMethod()> _
    Sub SetProperties(ByVal objProperties As RENBEDORProperties)
        m_Conn = objProperties.ConnectionObject
    End Sub
    ''' <summary>
    ''' Stores the caller's connection directly. ByRef has no effect on the caller here, because the
    ''' parameter is only read.
    ''' </summary>
    Sub SetConnection(ByRef value As SolveTia.DatabaseConnection)
        m_Conn = value
    End Sub

    ''' <summary>
    ''' Load and Save store the enums below as integer values, so reordering or inserting members
    ''' changes the meaning of rows already saved. Hour, p100 and ZonePriority are each 0.
    ''' </summary>
    Public Enum eBoardSchedIncrements
        Hour
        HalfHour
        QuarterHour
    End Enum

    Public Enum eBoardZoomLevels
        p100
        p150
        p200
        p300
    End Enum

    Public Enum eBoardDateMode
        CurrentPrevious = 0
        Current = 1
        All = 2
    End Enum

    Public Enum eBoardDisplayOptions
        ZonePriority
        CityPriority
        Address
        PriorityEstTime
        PromTimeEstTime
        CityPriorityEstTime
        PromTimeEstZone
        CityState
    End Enum


    ''' <summary>
    ''' Filled by Load, Save, Save(Screen) and Delete whenever they return False. A later successful
    ''' call does not clear it.
    ''' </summary>
    Private m_szErrorMessage As String = ""
    <XmlObjectTransfer.ErrorProperty(), XmlIgnore()> _
    Public Property ErrorMessage() As String
        Get
            Return m_szErrorMessage
        End Get
        Set(ByVal value As String)
            m_szErrorMessage = value
        End Set
    End Property

    ''' <summary>
    ''' The board key. Load fills it from the Screen column, and Save uses it to find the row and,
    ''' cut to 8 characters, as the Screen value of a new row.
    ''' </summary>
    Public Name As String = String.Empty
    ''' <summary>
    ''' One technician slot on a board: employee number, display name, and a sort key that only
    ''' BoardTechCollection.Sort reads.
    ''' </summary>
    <Serializable()> Public Class BoardTech
        Private m_iSortIndex As Integer
        Private m_szEmpNo As String
        Private m_szEmpName As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal EmpNo As String, ByVal EmpName As String)
            m_szEmpNo = EmpNo
            m_szEmpName = EmpName
        End Sub

        ''' <summary>
        ''' Joins number and name with a space, then trims. EmpNo "0412" with an empty name gives
        ''' "0412".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return (EmpNo + " " + EmpName).Trim
        End Function

        ''' <summary>
        ''' The DefaultValue attributes here and on the board fields make XmlSerializer omit members
        ''' still holding that default, so empty strings, 0 and False do not appear in the XML.
        ''' </summary>
        <ComponentModel.DefaultValue("")> Public Property EmpNo As String
            Get
                Return m_szEmpNo
            End Get
            Set(ByVal value As String)
                m_szEmpNo = value
            End Set
        End Property

        <ComponentModel.DefaultValue("")> Public Property EmpName As String
            Get
                Return m_szEmpName
            End Get
            Set(ByVal value As String)
                m_szEmpName = value
            End Set
        End Property

        <ComponentModel.DefaultValue(0)> Public Property SortIndex As Integer
            Get
                Return m_iSortIndex
            End Get
            Set(ByVal value As Integer)
                m_iSortIndex = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Wraps a List(Of BoardTech) behind the non-generic IList interface. The Object-typed IList
    ''' members convert their argument to BoardTech, so passing any other type fails at run time.
    ''' </summary>
    <Serializable(), Xml.Serialization.XmlInclude(GetType(BoardTech))> Public Class BoardTechCollection
        Implements IEnumerable, IList

        Private m_colBoardTechs As List(Of BoardTech) = New List(Of BoardTech)
        ' Tech class and interface code
        Public Overridable Overloads Sub Add(ByVal item As BoardTech)
            m_colBoardTechs.Add(item)
        End Sub

        Default Public Property Item(ByVal index As Int32) As BoardTech
            Get
                Return Me.m_colBoardTechs(index)
            End Get

            Set(ByVal value As BoardTech)
                Me.m_colBoardTechs(index) = value
            End Set
        End Property

        ' Comparer for sorting
        Private Class BoardTechComparer
            Implements IComparer(Of BoardTech)
            ''' <summary>
            ''' Orders by SortIndex ascending. List.Sort is not stable, so technicians sharing a
            ''' SortIndex may swap relative order.
            ''' </summary>
            Public Overloads Function Compare(ByVal x As BoardTech, ByVal y As BoardTech) As Integer Implements IComparer(Of BoardTech).Compare

                If x.SortIndex < y.SortIndex Then
                    Return -1
                ElseIf x.SortIndex = y.SortIndex Then
                    Return 0
                ElseIf x.SortIndex > y.SortIndex Then
                    Return 1
                End If
            End Function
        End Class

        ''' <summary>
        ''' Load never assigns SortIndex, so every loaded tech has 0 and Sort gives no defined order
        ''' among them unless callers set the indexes first.
        ''' </summary>
        Public Sub Sort()
            m_colBoardTechs.Sort(New BoardTechComparer)
        End Sub

        Public Overloads Sub Insert(ByVal index As Integer, ByVal item As BoardTech)
            m_colBoardTechs.Insert(index, item)
        End Sub

        Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return m_colBoardTechs.GetEnumerator
        End Function


        Public Overloads Sub CopyTo(ByVal [array] As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
            m_colBoardTechs.CopyTo([array], index)
        End Sub

        Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
            Get
                Return m_colBoardTechs.Count
            End Get
        End Property


        ''' <summary>
        ''' Reports the collection as unsynchronized, so callers sharing an instance across threads
        ''' must do their own locking.
        ''' </summary>
        Public ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
            Get
                Return False
            End Get
        End Property


        Public Overloads Function AddObject(ByVal value As Object) As Integer Implements System.Collections.IList.Add
            m_colBoardTechs.Add(value)
        End Function

        Public Sub Clear() Implements System.Collections.IList.Clear
            m_colBoardTechs.Clear()
        End Sub

        Public Overloads Function Contains(ByVal value As Object) As Boolean Implements System.Collections.IList.Contains
            Return m_colBoardTechs.Contains(value)
        End Function


        Public Overloads Function IndexOf(ByVal value As Object) As Integer Implements System.Collections.IList.IndexOf
            Return m_colBoardTechs.IndexOf(value)
        End Function


        Public Overloads Sub InsertObject(ByVal index As Integer, ByVal value As Object) Implements System.Collections.IList.Insert
            m_colBoardTechs.Insert(index, value)
        End Sub

        Public ReadOnly Property IsFixedSize() As Boolean Implements System.Collections.IList.IsFixedSize
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.IList.IsReadOnly
            Get
                Return False
            End Get
        End Property

        Private Property IListItem(ByVal index As Integer) As Object Implements System.Collections.IList.Item
            Get
                Return Me.m_colBoardTechs(index)
            End Get
            Set(ByVal Value As Object)
                Me.m_colBoardTechs(index) = Value
            End Set
        End Property
        Public Overloads Sub Remove(ByVal value As Object) Implements System.Collections.IList.Remove
            m_colBoardTechs.Remove(value)
        End Sub

        Public Overloads Sub RemoveAt(ByVal index As Integer) Implements System.Collections.IList.RemoveAt
            m_colBoardTechs.RemoveAt(index)
        End Sub
    End Class

    ''' <summary>
    ''' Serialized as an array whose items are named "t". Validate requires at least one entry here.
    ''' </summary>
    <XmlArrayItem("t", Type:=GetType(BoardTech))> Public Property LeftSideTechs() As BoardTechCollection
        Get
            Return m_colLeftSideTechs
        End Get
        Set(ByVal value As BoardTechCollection)
            m_colLeftSideTechs = value
        End Set
    End Property
    ''' <summary>
    ''' May be empty, but Validate rejects any EmpNo that also appears in LeftSideTechs.
    ''' </summary>
    <XmlArrayItem("t", Type:=GetType(BoardTech))> Public Property RightSideTechs() As BoardTechCollection
        Get
            Return m_colRightSideTechs
        End Get
        Set(ByVal value As BoardTechCollection)
            m_colRightSideTechs = value
        End Set
    End Property
    ''' <summary>
    ''' Both lists start empty and Load only appends to them, so loading twice into one instance
    ''' produces duplicate entries.
    ''' </summary>
    Private m_colLeftSideTechs As BoardTechCollection = New BoardTechCollection
    Private m_colRightSideTechs As BoardTechCollection = New BoardTechCollection
    ''' <summary>
    ''' Save truncates these before writing: SchedFrom and SchedTo to 8 characters, ZoneBegin and
    ''' ZoneEnd to 7, PriorBegin and PriorEnd to 6, and Type (the Terms column) to 10.
    ''' </summary>
    <ComponentModel.DefaultValue("")> Public SchedFrom As String = ""
    <ComponentModel.DefaultValue("")> Public SchedTo As String = ""
    <ComponentModel.DefaultValue(0)> Public SchedIncrement As eBoardSchedIncrements = eBoardSchedIncrements.Hour
    <ComponentModel.DefaultValue(0)> Public IncrementSize As eBoardZoomLevels = eBoardZoomLevels.p100
    <ComponentModel.DefaultValue(False)> Public Master As Boolean = False
    <ComponentModel.DefaultValue("")> Public ZoneBegin As String = ""
    <ComponentModel.DefaultValue("")> Public ZoneEnd As String = ""
    <ComponentModel.DefaultValue("")> Public PriorBegin As String = ""
    <ComponentModel.DefaultValue("")> Public PriorEnd As String = ""
    <ComponentModel.DefaultValue(0)> Public DateMode As eBoardDateMode = eBoardDateMode.CurrentPrevious
    <ComponentModel.DefaultValue(0)> Public Display As eBoardDisplayOptions = eBoardDisplayOptions.ZonePriority
    <ComponentModel.DefaultValue("")> Public Type As String = ""

    ''' <summary>
    ''' Fills this object from the ViewDispatchBoardSetup row whose Screen matches. It returns False
    ''' with ErrorMessage set when no row exists or any step throws, and in that case fields may
    ''' already be partly filled.
    ''' </summary>
    <XmlObjectTransfer.SelectMethod()> _
    Public Function Load(ByVal Screen As String) As Boolean
        Dim bRet As Boolean = False
        Dim rs As New SolveTia.Recordset
        Try


            ' Supplies EmpName from the employee number for techs read from the XML column, which
            ' holds numbers only. The per-column layout carries names itself.
            Dim LookupObj As New JournalRelationalNameValue
            LookupObj.SetConnection(m_Conn, "DispatchBoardSetup")
            With rs
                ' Uses a forward-only, read-only cursor. The screen name passes through
                ' modADOLib.SQLStr before it is placed between the quotes.
                .Open("SELECT * FROM ViewDispatchBoardSetup WHERE Screen='" & modADOLib.SQLStr(Screen) & "'", _
                m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If .EOF Then
                    .Close()
                    ErrorMessage = "Board " + Screen + " was not found"
                    Return False
                End If

                Name = .Fields("Screen").Value.ToString
                Master = StringToBoolean(ObjectToString(.Fields("Master").Value))

                ' A non-empty Techs value is parsed as XML that must have LeftSide and RightSide
                ' children, or the loops throw and Load returns False. Every child element is read
                ' whatever its tag, and blank values are skipped. Example:
                ' <TechsOnBoard><LeftSide><Tech>0412</Tech><Tech>
                ' </Tech></LeftSide><RightSide/></TechsOnBoard> yields one left tech, 0412, and no
                ' right techs.
                Dim szTechs = CType(.Fields("Techs").Value, String)
                If szTechs.Length > 0 Then
                    Dim XML As XElement = XElement.Parse(szTechs)
                    Dim LeftSide As XElement = XML.Element("LeftSide")
                    For Each item As XElement In LeftSide.Elements
                        Dim empno As String = ObjectToString(item.Value)
                        If Not String.IsNullOrEmpty(empno.Trim) Then
                            With LeftSideTechs
                                .Add(New BoardTech With {.EmpNo = empno, .EmpName = LookupObj.EmployeeFromNumber(item.Value)})
                            End With
                        End If
                    Next
                    Dim RightSide As XElement = XML.Element("RightSide")
                    For Each item As XElement In RightSide.Elements
                        Dim empno As String = ObjectToString(item.Value)
                        If Not String.IsNullOrEmpty(empno.Trim) Then
                            With RightSideTechs
                                .Add(New BoardTech With {.EmpNo = empno, .EmpName = LookupObj.EmployeeFromNumber(item.Value)})
                            End With
                        End If
                    Next
                Else
                    ' 20071211 - Legacy Support
                    Dim InLeftSide As Boolean = True
                    ' Column layout: Tech1..Tech20, TechName1..TechName20 and Left1..Left20. Techs
                    ' go left until some LeftN equals "Y"; that tech still goes left and every
                    ' later one goes right. Example: Left3 = "Y" puts Tech1-Tech3 left and
                    ' Tech4-Tech20 right. A blank TechN is skipped, but its LeftN flag still
                    ' counts.
                    For ncount As Integer = 0 To 19
                        Dim szTechNumberFieldName As String = "Tech" + CStr(ncount + 1)
                        Dim szTechNameFieldName As String = "TechName" + CStr(ncount + 1)
                        Dim szLeftSide As String = "Left" + CStr(ncount + 1)

                        Dim techs As BoardTechCollection
                        If InLeftSide Then
                            techs = LeftSideTechs
                        Else
                            techs = RightSideTechs
                        End If
                        Dim szEmpNo As String = ObjectToString(rs.Fields(szTechNumberFieldName).Value)
                        If Not String.IsNullOrEmpty(szEmpNo.Trim) Then
                            With techs
                                .Add(New BoardTech With {.EmpNo = szEmpNo, .EmpName = ObjectToString(rs.Fields(szTechNameFieldName).Value)})
                            End With
                        End If

                        If ObjectToString(.Fields(szLeftSide).Value) = "Y" Then
                            InLeftSide = False
                        End If
                    Next
                End If
                SchedFrom = CStr(.Fields("SchedFrom").Value)
                SchedTo = CStr(.Fields("SchedTo").Value)
                SchedIncrement = CType(.Fields("SchedIncrement").Value, eBoardSchedIncrements)
                ' A StringToInteger result of -1 becomes 0, so the zoom falls back to p100. Any
                ' other number is cast as is, even if no member matches it.
                Dim iZoom As Integer = StringToInteger(CStr(.Fields("IncrementSize").Value))
                If iZoom = -1 Then iZoom = 0
                IncrementSize = CType(iZoom, eBoardZoomLevels)
                ZoneBegin = CStr(.Fields("ZoneBegin").Value)
                ZoneEnd = CStr(.Fields("ZoneEnd").Value)
                PriorBegin = CStr(.Fields("PriorBegin").Value)
                PriorEnd = CStr(.Fields("PriorEnd").Value)
                ' these fields were added later so they may come up null if not set
                DateMode = CType(.Fields("DateMode").Value, eBoardDateMode)
                Display = CType(.Fields("Display").Value, eBoardDisplayOptions)
                ' The Type field maps to the Terms column in both Load and Save.
                Type = CStr(.Fields("Terms").Value)
                .Close()
            End With
            LookupObj.Dispose()

            bRet = True
        Catch Ex As Exception
            ' State is nonzero only while the recordset is open, so this closes it only when the
            ' failure came after Open succeeded.
            If rs.State Then rs.Close()
            bRet = False
            ErrorMessage = Ex.Message
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Writes the board to DispScrn under Name, inserting a row when none matches and editing the
    ''' match otherwise. A validation failure returns False before touching the database; a database
    ''' failure cancels any pending edit and returns False with ErrorMessage set.
    ''' </summary>
    Public Function Save() As Boolean
        Dim sError As String = String.Empty

        If Not Validate(sError) Then
            ErrorMessage = sError
            Return False
        End If
        Dim bRet As Boolean = False
        Dim rs As New SolveTia.Recordset
        Try
            With rs
                ' Uses a static, optimistic cursor so the found row can be edited or a new one
                ' appended.
                .Open("SELECT * FROM DispScrn WHERE Screen='" + modADOLib.SQLStr(Name) + "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                If Not .EOF Then
                    .Edit()
                Else
                    .AddNew()
                    ' New rows key on the first 8 characters of Name, e.g. "NORTHEAST1" is
                    ' inserted as "NORTHEAS". An edited row keeps its existing Screen value.
                    .Fields("Screen").Value = Mid(Name, 1, 8)
                End If
                .Fields("Master").Value = Master
                .Fields("SchedFrom").Value = Mid(SchedFrom, 1, 8)
                .Fields("SchedTo").Value = Mid(SchedTo, 1, 8)
                ' Enum fields are stored as their integer values, which Load reads back with
                ' CType.
                .Fields("SchedIncrement").Value = SchedIncrement
                .Fields("IncrementSize").Value = IncrementSize
                .Fields("ZoneBegin").Value = Mid(ZoneBegin, 1, 7)
                .Fields("ZoneEnd").Value = Mid(ZoneEnd, 1, 7)
                .Fields("PriorBegin").Value = Mid(PriorBegin, 1, 6)
                .Fields("PriorEnd").Value = Mid(PriorEnd, 1, 6)
                .Fields("DateMode").Value = DateMode
                .Fields("Display").Value = Display
                .Fields("Terms").Value = Mid(Type, 1, 10)

                ' Builds the shape Load parses: a TechsOnBoard root with LeftSide and RightSide
                ' elements, each holding one Tech element per technician. Only EmpNo is written,
                ' cut to 4 characters, so names, SortIndex and longer numbers do not survive a
                ' reload. An empty right side still writes an empty RightSide element, which Load
                ' requires. Once this column is filled, Load ignores the numbered Tech columns.
                Dim doc As XElement = New XElement("TechsOnBoard")
                Dim LeftSideNode As XElement = New XElement("LeftSide")
                doc.Add(LeftSideNode)
                For Each item As BoardTech In LeftSideTechs
                    Dim Node As XElement = New XElement("Tech", Mid(item.EmpNo, 1, 4))
                    LeftSideNode.Add(Node)
                Next
                Dim RightSideNode As XElement = New XElement("RightSide")
                doc.Add(RightSideNode)
                For Each item As BoardTech In RightSideTechs
                    Dim Node As XElement = New XElement("Tech", Mid(item.EmpNo, 1, 4))
                    RightSideNode.Add(Node)
                Next
                Dim szXML As String = doc.ToString
                .Fields("Techs").Value = szXML
                .Update()
                .Close()
            End With
            bRet = True

        Catch ex As Exception
            bRet = False
            ErrorMessage = ex.Message
            ' CancelUpdate discards a half-written AddNew or Edit so the recordset can then be
            ' closed.
            If rs.State Then
                If rs.EditMode Then rs.CancelUpdate()
                rs.Close()
            End If
        End Try
        Return bRet

    End Function

    ''' <summary>
    ''' Screen is the board's key as the caller last knew it. When Screen is empty or differs from
    ''' Name (a new board or a rename), this checks that no DispScrn row already uses Name and fails
    ''' with "already exists" if one does. When Screen equals Name, the existing row is overwritten.
    ''' A row under an old Screen value is not removed here.
    ''' </summary>
    <XmlObjectTransfer.UpdateMethod()> _
    Public Function Save(ByVal Screen As String) As Boolean
        If String.IsNullOrEmpty(Screen) OrElse Screen <> Name Then
            Dim bAddedNew As Boolean = False
            Dim rs As SolveTia.Recordset = New SolveTia.Recordset
            Try
                With rs
                    .Open("SELECT * FROM DispScrn WHERE Screen='" + modADOLib.SQLStr(Name) + "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                    ' EOF means no row uses Name yet, so the save may proceed.
                    bAddedNew = .EOF
                End With
            Catch ex As Exception
                ErrorMessage = ex.Message
                Return False
            End Try
            rs.Close()
            If (Not bAddedNew) Then
                ErrorMessage = "Board " + Name + " already exists"
                Return False
            End If
        End If

        ' After a successful write, SetUpdateFlag marks the DispScrn table as changed. An
        ' exception there is swallowed, so the result still reports success.
        Dim bRet As Boolean = Save()
        If bRet Then
            Try
                SetUpdateFlag(Me.m_Conn, IntegrationUpdateFlags.eTables.DispScrn)
            Catch ex As Exception
                ' could not create the update flag.  try it again the next time
            End Try
        End If
        Return bRet
    End Function

    ''' <summary>
    ''' Checks in order: Name is present, the left side has at least one tech, and no EmpNo is on
    ''' both sides. A failure message is returned in ValidationError, which is left unchanged when
    ''' all checks pass. The right side may be empty. Example: left 0412 and 0415 with right 0415
    ''' fails the third check.
    ''' </summary>
    Public Function Validate(ByRef ValidationError As String) As Boolean
        Dim bRetVal As Boolean = True

        If bRetVal And String.IsNullOrEmpty(Name) Then
            ValidationError = "Board name is required"
            bRetVal = False
        End If
        If bRetVal And LeftSideTechs.Count = 0 Then
            ValidationError = "You must have at least 1 technician on the left hand side."
            bRetVal = False
        End If
        ' make sure no one is on both sides
        If bRetVal Then
            For Each item1 As BoardTech In LeftSideTechs
                For Each item2 As BoardTech In RightSideTechs
                    If item1.EmpNo = item2.EmpNo Then
                        ValidationError = "Same technicians cannot be at left and right sides as the same time. "
                        bRetVal = False
                    End If
                Next
            Next
        End If
        Return bRetVal
    End Function


    ''' <summary>
    ''' Deletes the DispScrn rows matching Screen. nCount receives the affected-row count, so zero
    ''' means the board did not exist and False is returned. Database exceptions are not caught here
    ''' and reach the caller.
    ''' </summary>
    <XmlObjectTransfer.DeleteMethod()> Public Function Delete(ByVal Screen As String) As Boolean
        Dim bRet As Boolean = False

        Dim nCount As Integer = 0
        Me.m_Conn.Execute("DELETE FROM DispScrn WHERE Screen='" + SQLStr(Screen) + "'", nCount, -1)

        If nCount > 0 Then
            bRet = True
        Else
            bRet = False
            ErrorMessage = "Board was not found"
        End If
        Return bRet
    End Function

End Class

' Loads and saves a dispatch's part lines in the DispParts table through a recordset on the
' connection given to SetConnection. SetConnection must be called first, because both Load and
' Save use that connection. Load empties the in-memory list and refills it in Counter order. Save
' deletes every row for the dispatch and writes the list back, numbering Counter from 1 in list
' order, so the list order becomes the stored order. Failures are caught: the message goes to
' m_Err and the method returns False.
Imports SolveTia

Imports System.Runtime.InteropServices
Imports System.Xml.Serialization

<ClassInterface(ClassInterfaceType.AutoDual), Serializable(), XmlInclude(GetType(DispatchPart))> _
Partial Public Class DispatchParts
    Inherits DispatchPartsBase

    ''' <summary>
    ''' Kept out of serialization, so a deserialized copy has no connection until SetConnection is
    ''' called again.
    ''' </summary>
    <NonSerialized()> _
    Private m_Conn As DatabaseConnection


#Region " Parts Collection Routines "

    ''' <summary>
    ''' Casts to IDispatchPart and calls the typed overload; an object that does not implement it
    ''' makes the cast throw InvalidCastException.
    ''' </summary>
    Public Sub Add(ByVal item As Object)
        Add(CType(item, IDispatchPart))
    End Sub

    Public Overrides Function Load() As Boolean
        'Load parts

        Dim DB As New Recordset
        Dim Part As DispatchPart


        Try
            ' The list is emptied before reading, so parts read before a failure stay in the list
            ' while Load returns False.
            m_Parts.Clear()

            With DB
                ' Ordering by Counter gives back the sequence that Save numbered.
                .Open("SELECT * FROM DispParts WHERE Dispatch = '" & modADOLib.SQLStr(Dispatch) & "' ORDER BY [Counter]", m_Conn)

                Do Until .EOF
                    Part = New DispatchPart()

                    Part.Warehouse = .Fields("WH").Value
                    Part.Product = .Fields("Prod").Value
                    Part.Description = .Fields("Desc").Value
                    Part.Quantity = .Fields("Quan").Value
                    Part.Price = .Fields("Price").Value
                    Part.NoPrint = .Fields("NoPrint").Value
                    Part.JobClass = .Fields("JobClass").Value
                    Part.Repair = .Fields("FRPRepair").Value
                    Part.Accepted = .Fields("Accepted").Value

                    m_Parts.Add(Part)

                    .MoveNext()
                Loop

                .Close()
            End With

            Return True

        Catch ex As Exception
            m_Err = "Loading parts: " & ex.Message

            ' State is nonzero only while the recordset is open, so Close runs only when the Open
            ' succeeded.
            If DB.State Then DB.Close()

            Return False
        End Try
    End Function

    Public Overrides Sub SetConnection(ByRef Conn As Object)
        m_Conn = CType(Conn, SolveTia.DatabaseConnection)
    End Sub

    Public Overrides Function Save() As Boolean
        'save dispatch parts
        Dim DB As New Recordset

        Dim Part As IDispatchPart
        ' Gives each written part its position, so three parts are stored with Counter 1, 2 and 3.
        Dim Counter As Integer = 1

        Try
            ' The old rows are removed first, so the loop below replaces the stored set instead of
            ' adding to it.
            m_Conn.Execute("DELETE FROM DispParts WHERE Dispatch = '" & modADOLib.SQLStr(Dispatch) & "'")

            With DB
                ' After the delete this query returns no rows; it is opened with a dynamic,
                ' optimistic cursor only to get an updatable recordset for AddNew.
                .Open("SELECT * FROM DispParts WHERE Dispatch = '" & modADOLib.SQLStr(Dispatch) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                For Each Part In m_Parts
                    .AddNew()

                    .Fields("Dispatch").Value = Dispatch
                    .Fields("Counter").Value = Counter
                    .Fields("WH").Value = Part.Warehouse
                    .Fields("Prod").Value = Part.Product
                    .Fields("Desc").Value = Part.Description
                    .Fields("Quan").Value = Part.Quantity
                    .Fields("Price").Value = Part.Price
                    .Fields("NoPrint").Value = CInt(Part.NoPrint)
                    .Fields("JobClass").Value = Part.JobClass
                    .Fields("FRPRepair").Value = Part.Repair
                    .Fields("Accepted").Value = Part.Accepted

                    .Update()

                    Counter += 1
                Next

                .Close()
            End With

            Return True
        Catch ex As Exception
            m_Err = "Saving Parts: " & ex.Message

            If DB.State Then
                ' A pending AddNew is cancelled before closing, so the partly filled row is not
                ' written.
                If DB.EditMode Then DB.CancelUpdate()
                DB.Close()
            End If
            Return False
        End Try
    End Function

    Public Shared Function CreateSQLStatement(ByVal SelectStatement As String, ByVal Type As String, _
                                              ByVal PartNumber As String, _
                                              ByVal Manufacturer As String, _
                                              ByVal Model As String, _
                                              ByVal Category As String, _
                                              ByVal SubCategory As String, _
                                              ByVal Description As String, _
                                              ByVal ShowInactive As Boolean) As String

        Dim rt As New InventoryUtilities

        ' Creates a new InventoryUtilities for each call and passes every filter through
        ' unchanged.
        Return rt.SearchSQLStatement(SelectStatement, Type, PartNumber, Manufacturer, Model, Category, SubCategory, Description, ShowInactive)


    End Function

#End Region
End Class

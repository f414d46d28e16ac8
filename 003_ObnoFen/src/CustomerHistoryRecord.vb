' Holds one customer invoice history entry, made of header values plus a list of line items, and
' moves it between the database and memory. Create starts a new entry in Add mode dated today.
' Load fills one in Edit mode from the ViewListHistory view and returns Nothing when no rows
' match. Save runs Validate, rewraps descriptions into lines of at most 60 characters, writes the
' header row to History, then deletes and rewrites the matching HistLed rows. Delete removes both
' the History and HistLed rows for the same customer, location and invoice key, and failures are
' reported through ErrorMessage with a False result.
Imports System.Collections.Generic
Imports SolveTia

Public Class CustomerHistoryRecord
    Inherits ObjectBase
    ''' <summary>
    ''' Stored as "H" or "S" in the Source column; Load maps the letters back and Save writes the
    ''' letter on each line row.
    ''' </summary>
    Public Enum SourceEnum
        History
        Sales
    End Enum
    ''' <summary>
    ''' Only Create (Add) and Load (Edit) set this; Save uses it to choose between AddNew and Edit,
    ''' and to refuse to add a key that already exists.
    ''' </summary>
    Public Enum EditModeEnum
        Add
        Edit
    End Enum
    ''' <summary>
    ''' One line of history. WrapText may split one item into several, copying Code and Reference to
    ''' each piece.
    ''' </summary>
    Public Class CustomerHistoryRecordItem
        Private m_Reference As String = ""
        Public Property Code As String = ""
        Public Property Description As String = ""
        Public Property Usage As Decimal = 0
        ''' <summary>
        ''' A null or empty value is stored as an empty string, so Validate and Save never see
        ''' Nothing here.
        ''' </summary>
        Public Property Reference As String
            Get
                Return m_Reference
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    m_Reference = value
                Else
                    m_Reference = ""
                End If
            End Set
        End Property
    End Class
    Public Property Customer As String = ""
    Public Property Location As String = ""
    Public Property Invoice As String = ""
    Public Property InvoiceDate As Date = Date.MinValue
    Public Property Department As String = ""
    Public Property EmployeeID As String = ""
    ''' <summary>
    ''' Load builds this as the employee name, a space, then the ID; Save does not write it back.
    ''' </summary>
    Public Property EmployeeDisplayName As String = ""
    Public Property InvoiceAmount As Decimal = 0
    Public Property Cost As Decimal = 0
    Public Property SortCode As String = ""
    Public Property Agreement As String = ""
    Public Property Source As SourceEnum = SourceEnum.History
    ''' <summary>
    ''' WrapText replaces this list wholesale during Save, so after a save it holds the wrapped
    ''' lines rather than the items first added.
    ''' </summary>
    Private m_Items As List(Of CustomerHistoryRecordItem) = New List(Of CustomerHistoryRecordItem)
    Private m_Mode As EditModeEnum = EditModeEnum.Add
    Public ReadOnly Property EditMode As EditModeEnum
        Get
            Return m_Mode
        End Get
    End Property
    Public ReadOnly Property PropertiesObject As ESCProperties
        Get
            Return m_objProperties
        End Get
    End Property
    ''' <summary>
    ''' Exposed as a non-generic IList; the setter replaces the whole backing list.
    ''' </summary>
    Public Property Items As System.Collections.IList
        Get
            Return m_Items
        End Get
        Set(value As System.Collections.IList)
            m_Items = value
        End Set
    End Property

    Public Shared Function Create(Prop As ESCProperties,
                                  Customer As String,
                                  Location As String,
                                  Invoice As String) As CustomerHistoryRecord
        Dim objRecord As New CustomerHistoryRecord

        objRecord.m_objProperties = Prop
        ' Add mode makes Save insert a new History row and fail if a row with this key already
        ' exists.
        objRecord.m_Mode = EditModeEnum.Add

        With objRecord
            .Customer = Customer
            .Location = Location
            .Invoice = Invoice
            ' Validate treats Date.MinValue as missing, so defaulting to today lets a new record
            ' pass that check.
            .InvoiceDate = Now.Date
        End With

        Return objRecord
    End Function
    Public Shared Function Load(Prop As ESCProperties,
                                Customer As String,
                                Location As String,
                                Invoice As String) As CustomerHistoryRecord
        Dim objRecord As New CustomerHistoryRecord
        Dim rsHistory As Recordset
        Dim sWhere As String

        objRecord.m_objProperties = Prop
        objRecord.m_Mode = EditModeEnum.Edit

        With objRecord
            .Customer = Customer
            .Location = Location
            .Invoice = Invoice

            rsHistory = New Recordset
            sWhere = ""
            ' Each key value is passed through SQLStr before it goes between the quotes.
            sWhere = "Customer = '" & SQLStr(.Customer) & "'" &
                    " and Location = '" & SQLStr(.Location) & "'" &
                    " and Invoice = '" & SQLStr(.Invoice) & "'"

            ' Ordering by Line ID fixes the order of Items, while the header values are read from
            ' the first row only.
            rsHistory.Open("SELECT * FROM ViewListHistory" &
                           " WHERE " & sWhere &
                           " ORDER BY [Line ID]", .m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not rsHistory.EOF Then
                .InvoiceDate = rsHistory.GetDateField(rsHistory.Fields("Date"))

                .Department = rsHistory.Fields("Department").Value
                .EmployeeID = rsHistory.Fields("Employee").Value
                .EmployeeDisplayName = rsHistory.Fields("Employee Name").Value & " " & rsHistory.Fields("Employee").Value
                .InvoiceAmount = rsHistory.Fields("Invoice Amount").Value
                .Cost = rsHistory.Fields("Cost").Value
                .SortCode = rsHistory.Fields("Sort Code").Value
                .Agreement = rsHistory.Fields("Agreement").Value
                ' A null Source is read as Sales; a value other than "S" or "H" leaves Source at
                ' its default of History.
                If rsHistory.Fields("Source").Value Is DBNull.Value Then
                    .Source = SourceEnum.Sales
                Else
                    Select Case rsHistory.Fields("Source").Value
                        Case "S"
                            .Source = SourceEnum.Sales
                        Case "H"
                            .Source = SourceEnum.History
                    End Select

                    ' Each row with a non-null History Code becomes one line item in view order;
                    ' rows whose code is null are skipped.
                    Do While Not rsHistory.EOF
                        If Not rsHistory.Fields("History Code").Value Is DBNull.Value Then
                            Dim LineItem As New CustomerHistoryRecordItem

                            With LineItem
                                .Code = rsHistory.Fields("History Code").Value
                                .Description = rsHistory.Fields("Description").Value
                                .Usage = rsHistory.Fields("Usage").Value
                                .Reference = rsHistory.Fields("Reference").Value
                            End With

                            objRecord.m_Items.Add(LineItem)
                        End If

                        rsHistory.MoveNext()
                    Loop
                End If
            Else
                ' No matching rows means there is no such record, so the recordset is closed and
                ' Nothing is returned instead of an empty object.
                rsHistory.Close()

                Return Nothing
            End If

            rsHistory.Close()
            rsHistory = Nothing
        End With

        Return objRecord
    End Function
    ''' <summary>
    ''' Checks run in order and stop at the first failure, leaving its text in ErrorMessage. This
    ''' runs before WrapText, so the item count and the 36-character Reference limit apply to the
    ''' items as given.
    ''' </summary>
    Public Function Validate() As Boolean
        If Customer.Length = 0 Then
            ErrorMessage = "Error saving history - customer missing"
            Return False
        End If

        If Location.Length = 0 Then
            ErrorMessage = "Error saving history - location missing"
            Return False
        End If

        If Invoice.Length = 0 Then
            ErrorMessage = "Error saving history - invoice missing"
            Return False
        End If

        If InvoiceDate = Date.MinValue Then
            ErrorMessage = "Error saving history - invoice date missing"
            Return False
        End If

        If Not m_Items.Count > 0 Then
            ErrorMessage = "Error saving history - no line items"
            Return False
        End If

        For Each objItem In m_Items
            If Not String.IsNullOrEmpty(objItem.Reference) AndAlso objItem.Reference.Length > 36 Then
                ErrorMessage = "Reference can only be up to 36 characters"
                Return False
            End If
        Next

        Return True
    End Function
    ''' <summary>
    ''' Removes the header and all line rows with this key. Any exception is caught, its message is
    ''' stored in ErrorMessage and False is returned; the second delete runs only if the first
    ''' succeeds.
    ''' </summary>
    Public Function Delete() As Boolean
        Try
            Dim strWhere As String = ""
            strWhere = "CustNo = '" & SQLStr(Customer) & "' and " &
                       "LocNo = '" & SQLStr(Location) & "' and " &
                       "Invoice = '" & SQLStr(Invoice) & "'"

            m_objProperties.ConnectionObject.Execute("DELETE FROM History WHERE " & strWhere)
            m_objProperties.ConnectionObject.Execute("DELETE FROM HistLed WHERE " & strWhere)
        Catch ex As Exception
            ErrorMessage = ex.Message
            Return False
        End Try

        Return True
    End Function
    Public Function Save() As Boolean
        If Not Validate() Then
            Return False
        Else
            ' Wrapping happens after validation and before writing, so each stored Desc holds at
            ' most 60 characters.
            WrapText()

            Dim rsHistory As Recordset
            Dim sWhere As String
            Dim Counter As Integer

            sWhere = ""
            sWhere = "CustNo = '" & SQLStr(Customer) & "' and " &
                     "LocNo = '" & SQLStr(Location) & "' and " &
                     "Invoice = '" & SQLStr(Invoice) & "'"

            rsHistory = New Recordset
            rsHistory.Open("SELECT * FROM History WHERE " & sWhere, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

            ' In Add mode, any existing History row with this key aborts the save before anything
            ' is written.
            If m_Mode = EditModeEnum.Add And Not rsHistory.EOF Then
                rsHistory.Close()
                ErrorMessage = "The history record you are trying to add already exists"
                Return False
            End If

            With rsHistory
                If m_Mode = EditModeEnum.Add Then
                    .AddNew()
                Else
                    .Edit()
                End If

                .Fields("CustNo").Value = Customer
                .Fields("LocNo").Value = Location
                .Fields("Invoice").Value = Invoice
                .SetDateField(InvoiceDate, .Fields("Date"))
                .Fields("Dept").Value = Department
                .Fields("EmpNo").Value = EmployeeID
                .Fields("InvoiceAmt").Value = InvoiceAmount
                .Fields("Cost").Value = Cost
                ' Mid cuts SortCode to the column's defined size; for example, a 12-character code
                ' written into an 8-character column keeps its first 8 characters.
                .Fields("Sort").Value = Mid(SortCode, 1, .Fields("Sort").DefinedSize)
                .Fields("AgrmtNo").Value = Agreement
                .Update()

                .Close()

                '******* delete History Line Items ***********************
                m_objProperties.ConnectionObject.Execute("DELETE FROM HistLed WHERE " & sWhere)

                '******* write History Line Items ************************
                .Open("SELECT * FROM HistLed WHERE " & sWhere, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

                ' Counter numbers the lines from 1 in item order and is stored as four digits, so
                ' the first line is "0001" and the twelfth is "0012".
                Counter = 1

                For Each objItem In m_Items
                    .AddNew()

                    .Fields("CustNo").Value = Customer
                    .Fields("LocNo").Value = Location
                    .Fields("Invoice").Value = Invoice
                    .SetDateField(InvoiceDate, .Fields("Date"))
                    .Fields("Counter").Value = Format(Counter, "0000")
                    .Fields("Code").Value = objItem.Code
                    .Fields("Desc").Value = objItem.Description
                    .Fields("EPA").Value = objItem.Usage
                    .Fields("Reference").Value = objItem.Reference

                    ' Source belongs to the whole record, so every line row gets the same letter.
                    Select Case Source
                        Case SourceEnum.History
                            .Fields("Source").Value = "H"
                        Case SourceEnum.Sales
                            .Fields("Source").Value = "S"
                    End Select

                    .Update()

                    Counter = Counter + 1
                Next

                .Close()
            End With
        End If

        Return True
    End Function
    ''' <summary>
    ''' Rebuilds m_Items so that each Description is split into pieces of at most 60 characters,
    ''' breaking at a carriage return or at the last space before the limit. Each piece copies Code
    ''' and Reference, but only the first piece keeps the item's Usage and later pieces get 0, so
    ''' totals are not repeated. shelfcounter is shared across all items, so at most 99 lines are
    ''' produced in total, and an item with an empty Description yields no line.
    ''' </summary>
    Private Sub WrapText()
        Dim items As New List(Of CustomerHistoryRecordItem)
        Dim shelfcounter As Integer = 0
        Dim ii As Integer = 0
        Dim strTemp As String = ""
        Dim strShelfText As String = ""
        Dim cost As Decimal = 0

        For Each objItem In m_Items
            ii = 0
            strTemp = ""
            cost = 0

            strTemp = objItem.Description
            cost = objItem.Usage

            ' Each pass cuts one piece from the front of strTemp until it is empty or the 99-line
            ' cap is reached.
            Do Until strTemp = "" Or shelfcounter = 99
                ii = 1

                ' Scans forward until the end of the text, a carriage return, or position 60,
                ' whichever comes first.
                Do Until ii = Len(strTemp) Or Mid(strTemp, ii, 1) = vbCr Or ii = 60
                    ii = ii + 1
                Loop

                strShelfText = ""

                ' At a carriage return, the text before it becomes the line and two characters are
                ' skipped, treating the return as a CR LF pair.
                If Mid(strTemp, ii, 1) = vbCr Then
                    strShelfText = Mid(strTemp, 1, ii - 1)
                    strTemp = Mid(strTemp, ii + 2)
                ElseIf ii = Len(strTemp) Then
                    strShelfText = strTemp
                    strTemp = ""
                Else
                    ' At position 60, first step over any run of spaces, then walk back to the
                    ' nearest space (stopping at position 2) so the break falls between words. For
                    ' a 100-character text whose last space before 60 is at 55, the first line is
                    ' characters 1 to 55, ending with that space, and the remaining 45 characters
                    ' become the next line.
                    Do Until Mid(strTemp, ii, 1) <> " " Or ii = Len(strTemp)
                        ii = ii + 1
                    Loop

                    Do Until Mid(strTemp, ii, 1) = " " Or ii = 2
                        ii = ii - 1
                    Loop

                    strShelfText = Left$(strTemp, ii)
                    strTemp = Mid(strTemp, ii + 1)
                End If

                Dim newLineItem As New CustomerHistoryRecordItem

                With newLineItem
                    .Code = objItem.Code
                    ' Mid keeps the 60-character limit even when skipping spaces moved the break
                    ' point past it, for instance when positions 60 to 62 are all spaces.
                    .Description = Mid(strShelfText, 1, 60)
                    .Reference = objItem.Reference
                    .Usage = cost
                End With

                items.Add(newLineItem)

                cost = 0
                shelfcounter = shelfcounter + 1
            Loop    ' End Wrap Text Loop
        Next

        ' The wrapped list replaces the original items, so a second Save wraps the already wrapped
        ' lines again.
        m_Items = items
    End Sub
End Class

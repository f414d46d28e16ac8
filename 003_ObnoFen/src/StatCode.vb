''' <summary>
''' Maps one row of the StatCode table, keyed by Code, to properties and back. SetConnection must
''' supply the connection before Load or Save run. Both methods build the same SELECT by code, and
''' LoadNotifyBody decides whether the notification body and raw HTML columns are read and written.
''' Load fills the properties from the matching row, while Save edits that row or adds a new one
''' with the next Order number. Five columns hold one-letter operation codes converted to and from
''' eStatCodeOperation, and failures come back as a False result plus ErrorDescription rather than
''' as exceptions.
''' </summary>
Public Class StatCode
    Private m_objConnection As SolveTia.DatabaseConnection = Nothing

    Enum eStatCodeOperation
        None
        [ClearField]
        [SetField]
        [SetFieldIfEmpty]
    End Enum

    ''' <summary>
    ''' Set by Load or Save when they fail; a later success does not clear it, so read it only after
    ''' a False result.
    ''' </summary>
    Property ErrorDescription As String = ""
    ''' <summary>
    ''' Governs both Load and Save: when False, the body and raw HTML columns are neither selected
    ''' nor written, so the stored values stay as they are.
    ''' </summary>
    Property LoadNotifyBody As Boolean = False
    Property Code As String = ""
    Property DispDate As eStatCodeOperation = eStatCodeOperation.None
    Property DispTime As eStatCodeOperation = eStatCodeOperation.None
    Property Name As eStatCodeOperation = eStatCodeOperation.None
    Property TimeOn As eStatCodeOperation = eStatCodeOperation.None
    Property TimeOff As eStatCodeOperation = eStatCodeOperation.None
    Property Transfer As String = ""
    Property Leave As Boolean = False
    Property SetAssign As Boolean = False
    Property SetUnassgn As Boolean = False
    Property ComplCode As String = ""
    Property Order As Integer = 0
    Property Mobile As Boolean = False
    Property StatusBillable As Boolean = False
    Property AHSStatus As Integer = 0
    Property Notify As Boolean = False
    Property NotifySubject As String = ""
    Property NotifyBody As Byte()
    Property NotifyRawHTML As String = ""

    ''' <summary>
    ''' Stores the caller's connection for every later Load and Save; neither method opens a
    ''' connection of its own.
    ''' </summary>
    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_objConnection = Conn
    End Sub

    Function Load() As Boolean
        'Loads Status Code based on Code property
        Return Load(Code)
    End Function

    Function Load(ByVal szCode As String) As Boolean
        ' Stays False unless every field has been copied, so a not-found code or a conversion
        ' error returns False.
        Load = False
        Dim rs As New SolveTia.Recordset
        Try
            Dim szSQL As New System.Text.StringBuilder
            szSQL.Append("SELECT [Code],[DispDate],[DispTime],[Name],[TimeOn],[TimeOff],[Transfer]," & _
                          "[Leave],[SetAssign],[SetUnassgn],[ComplCode],[Order],[Mobile],[StatusBillable],[AHSStatus],[Notify],[NotifySubject]")
            If LoadNotifyBody Then
                szSQL.Append(",[NotifyBody],[NotifyRawHTML]")
            End If
            szSQL.Append(" FROM [StatCode] WHERE [Code] = '")
            ' Doubles single quotes so that a code containing an apostrophe still forms a valid
            ' literal, e.g. O'K becomes O''K.
            szSQL.Append(Replace(szCode, "'", "''"))
            szSQL.Append("'")
            With rs
                .QuietMode = True
                .Open(szSQL.ToString, m_objConnection)
                If Not .EOF Then
                    Code = .Fields("Code").Value
                    DispDate = OpFromCode(.Fields("DispDate").Value)
                    DispTime = OpFromCode(.Fields("DispTime").Value)
                    Name = OpFromCode(.Fields("Name").Value)
                    TimeOn = OpFromCode(.Fields("TimeOn").Value)
                    TimeOff = OpFromCode(.Fields("TimeOff").Value)
                    Transfer = .Fields("Transfer").Value
                    ' Yes/no flags are stored as "Y"/"N" text here, so any value other than "Y"
                    ' reads as False; Mobile, StatusBillable and Notify below go through CBool
                    ' instead.
                    Leave = (.Fields("Leave").Value = "Y")
                    SetAssign = (.Fields("SetAssign").Value = "Y")
                    SetUnassgn = (.Fields("SetUnassgn").Value = "Y")
                    ComplCode = .Fields("ComplCode").Value
                    Order = .Fields("Order").Value
                    Mobile = CBool(.Fields("Mobile").Value)
                    StatusBillable = CBool(.Fields("StatusBillable").Value)
                    AHSStatus = CInt(.Fields("AHSStatus").Value)
                    Notify = CBool(.Fields("Notify").Value)
                    NotifySubject = .Fields("NotifySubject").Value
                    If LoadNotifyBody Then
                        If .Fields("NotifyBody").Value IsNot DBNull.Value Then
                            ' ActualSize gives the stored length, so the single GetChunk call
                            ' reads the whole body.
                            ReDim NotifyBody(.Fields("NotifyBody").ActualSize)
                            NotifyBody = .Fields("NotifyBody").GetChunk(.Fields("NotifyBody").ActualSize)
                        Else
                            NotifyBody = Nothing
                        End If
                        If .Fields("NotifyRawHTML").Value IsNot DBNull.Value Then
                            NotifyRawHTML = .Fields("NotifyRawHTML").Value
                        Else
                            NotifyRawHTML = ""
                        End If
                    Else
                        ' Clears the body fields when they were not selected, so values left over
                        ' from an earlier load cannot be saved against a different code.
                        NotifyBody = Nothing
                        NotifyRawHTML = ""
                    End If
                Else
                    ' Caught by the handler below, which turns the message into ErrorDescription
                    ' and a False result; the properties keep their earlier values.
                    Throw New ApplicationException("Status code " & szCode & " not found")
                End If
            End With
            Load = True
        Catch ex As Exception
            ErrorDescription = ex.Message
        Finally
            ' A failure while closing is ignored so it cannot replace the result or the error
            ' already recorded.
            Try
                rs.Close()
            Catch ex As Exception

            End Try
        End Try
    End Function

    Function Validate() As Boolean
        Return True
    End Function

    Function Save() As Boolean
        ' A failed validation returns False before any recordset is opened.
        If Not Validate() Then Return False
        Save = False
        Dim rs As New SolveTia.Recordset
        Try
            Dim szSQL As New System.Text.StringBuilder
            szSQL.Append("SELECT [Code],[DispDate],[DispTime],[Name],[TimeOn],[TimeOff],[Transfer]," & _
                          "[Leave],[SetAssign],[SetUnassgn],[ComplCode],[Order],[Mobile],[StatusBillable],[AHSStatus],[Notify],[NotifySubject]")
            If LoadNotifyBody Then
                szSQL.Append(",[NotifyBody],[NotifyRawHTML]")
            End If
            szSQL.Append(" FROM [StatCode] WHERE [Code] = '")
            szSQL.Append(Replace(Code, "'", "''"))
            szSQL.Append("'")
            With rs
                .QuietMode = True
                ' A dynamic cursor with optimistic locking lets the same recordset either edit the
                ' found row or add a new one.
                .Open(szSQL.ToString, m_objConnection, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                If Not .EOF Then
                    .Edit()
                Else
                    ' A new row always takes the highest existing Order plus one, replacing any
                    ' Order the caller set; e.g. if the highest is 7 it gets 8, and an empty table
                    ' gives 1.
                    .AddNew()
                    Dim rsOrder As New SolveTia.Recordset
                    rsOrder.Open("SELECT TOP 1 [Order] FROM StatCode ORDER BY [Order] DESC", m_objConnection)
                    If rsOrder.EOF Then
                        Order = 1
                    Else
                        Order = rsOrder.Fields("Order").Value + 1
                    End If
                    rsOrder.Close()
                End If
                ' Notify is derived, not taken from the caller: it is True only when a body exists
                ' and the subject is non-empty.
                If NotifyBody IsNot Nothing And Not String.IsNullOrEmpty(NotifySubject) Then
                    Notify = True
                Else
                    Notify = False
                End If
                .Fields("Code").Value = Code
                .Fields("DispDate").Value = CodeFromOp(DispDate)
                .Fields("DispTime").Value = CodeFromOp(DispTime)
                .Fields("Name").Value = CodeFromOp(Name)
                .Fields("TimeOn").Value = CodeFromOp(TimeOn)
                .Fields("TimeOff").Value = CodeFromOp(TimeOff)
                .Fields("Transfer").Value = Transfer
                .Fields("Leave").Value = If(Leave, "Y", "N")
                .Fields("SetAssign").Value = If(SetAssign, "Y", "N")
                .Fields("SetUnassgn").Value = If(SetUnassgn, "Y", "N")
                .Fields("ComplCode").Value = ComplCode
                ' On an edited row, Order keeps whatever value the property holds, normally the
                ' one Load read.
                .Fields("Order").Value = Order
                .Fields("Mobile").Value = Mobile
                .Fields("StatusBillable").Value = StatusBillable
                .Fields("AHSStatus").Value = AHSStatus
                .Fields("Notify").Value = Notify
                .Fields("NotifySubject").Value = NotifySubject
                ' The body columns are written only when they were also selected above; otherwise
                ' the row's stored body is left untouched.
                If LoadNotifyBody Then
                    .Fields("NotifyRawHTML").Value = NotifyRawHTML
                    .Fields("NotifyBody").AppendChunk(NotifyBody)
                End If

                .Update()
            End With
            Save = True
        Catch ex As Exception
            ErrorDescription = ex.Message
        Finally
            Try
                rs.Close()
            Catch ex As Exception

            End Try
        End Try
    End Function

    ''' <summary>
    ''' Maps the stored one-letter code to an operation; any unrecognised value, including the "N"
    ''' written for None, becomes None.
    ''' </summary>
    Private Function OpFromCode(ByVal szCode As String) As eStatCodeOperation
        Select Case szCode
            Case "E"
                Return eStatCodeOperation.SetFieldIfEmpty
            Case "S"
                Return eStatCodeOperation.SetField
            Case "C"
                Return eStatCodeOperation.ClearField
            Case Else
                Return eStatCodeOperation.None
        End Select
    End Function

    ''' <summary>
    ''' The inverse of OpFromCode, so a round trip through Save and Load keeps each operation; None
    ''' is stored as "N".
    ''' </summary>
    Private Function CodeFromOp(ByVal eOp As eStatCodeOperation) As String
        Select Case eOp
            Case eStatCodeOperation.ClearField
                Return "C"
            Case eStatCodeOperation.SetField
                Return "S"
            Case eStatCodeOperation.SetFieldIfEmpty
                Return "E"
            Case Else
                Return "N"
        End Select
    End Function

    ''' <summary>
    ''' Gives display text for an operation; OpFromString turns exactly these strings back into the
    ''' same values.
    ''' </summary>
    Function StringFromOp(ByVal eCode As eStatCodeOperation) As String
        Select Case eCode
            Case eStatCodeOperation.SetFieldIfEmpty
                Return "Set if empty"
            Case eStatCodeOperation.SetField
                Return "Set"
            Case eStatCodeOperation.ClearField
                Return "Clear"
            Case Else
                Return "None"
        End Select
    End Function

    ''' <summary>
    ''' Matching is exact and case-sensitive, so text such as "set" or "Set If Empty" falls through
    ''' to None.
    ''' </summary>
    Function OpFromString(ByVal szCode As String) As eStatCodeOperation
        Select Case szCode
            Case "Set if empty"
                Return eStatCodeOperation.SetFieldIfEmpty
            Case "Set"
                Return eStatCodeOperation.SetField
            Case "Clear"
                Return eStatCodeOperation.ClearField
            Case Else
                Return eStatCodeOperation.None
        End Select
    End Function

End Class

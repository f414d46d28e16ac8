''' <summary>
''' Issues sequential, zero-padded numbers from named rows in a [Counter] table through the
''' connection given to SetConnection, which must come before any other call. GetNextNumber reads a
''' counter's stored "Next" value, optionally skips values already used in a target table column,
''' and writes back the following number. If the counter row is missing, GetNextNumber creates it
''' with a fixed width through AddNewCounter and calls itself again. GetCurrentNumber reads a value
''' without advancing it, and SetCurrentNumber writes a value directly.
''' </summary>
Public Class Counters
    Implements ICounters

    Private m_Conn As SolveTia.DatabaseConnection
	''' <summary>
	''' Source of format masks: Mid takes the first n zeros, so Format pads to n digits, and widths
	''' above 15 are capped at 15.
	''' </summary>
	Private szZero As String = "000000000000000"

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements ICounters.SetConnection
		m_Conn = Conn
	End Sub

	Public Function GetNextNumber(CounterName As String, tbl As String, field As String) As String Implements ICounters.GetNextNumber

		Dim rst As New SolveTia.Recordset
		Dim rstCheck As New SolveTia.Recordset
		Dim szNext As String
		Dim szNew As String

		On Error GoTo ErrHandler

		szNext = ""

        With rst
            ' Opened with a pessimistic lock because this same row is edited and updated below.
            .Open("SELECT * FROM [Counter] WHERE [Name] = '" & Replace(CounterName, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic, -1)

            If Not .EOF Then
                szNext = CStr(.Fields("Next").Value)

                'check next number against field to ensure they match
                If field.Length > 0 Then
                    With rstCheck
                        ' Looks for an existing row in tbl that already holds the stored value;
                        ' passing an empty field skips this check altogether.
                        .Open("SELECT " & field & " FROM " & tbl & " WHERE " & field & " = '" & Replace(szNext, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                        'get next open number if there is a mismatch
                        If Not .EOF Then
                            .Close()
                            ' Walks the used values upward from szNext until the first gap.
                            ' Example: Next is "000123" and the table holds 000123, 000124 and
                            ' 000126. The loop moves to 000124, then to 000125, and stops at
                            ' 000126 because it does not equal 000125. It returns "000125" and
                            ' stores "000126".
                            .Open("SELECT " & field & " FROM " & tbl & " WHERE " & field & " >= '" & Replace(szNext, "'", "''") & "'" & " ORDER BY " & field, m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                            Do While Not .EOF
                                ' The comparison is on text at the width of szNext, so stored
                                ' values with a different padding never match.
                                If .Fields(field).Value <> Format(Val(szNext), Mid(szZero, 1, szNext.Length)) Then Exit Do
                                .MoveNext()
                                szNext = Format(Val(szNext) + 1, Mid(szZero, 1, szNext.Length))
                            Loop
                        End If

                        .Close()
                    End With
                End If

                ' The incremented value keeps the width of the stored text, for example "0099"
                ' becomes "0100".
                szNew = Format(Val(szNext) + 1, Mid(szZero, 1, szNext.Length))

                If Val(szNew) = 0 Then szNew = "1" & szNew
                .Edit()
                .Fields("Next").Value = szNew
                .Update()
                .Close()
            Else
                ' For a missing counter, the listed names create a row of fixed width and then
                ' recurse, and the second call finds that row. Customer, Vendor and PO always
                ' check the columns named here, while Job, Journal and Bill skip the check.
                .Close()
                Select Case CounterName
                    Case "Customer"
                        AddNewCounter("Customer", 7)
                        szNext = GetNextNumber(CounterName, tbl, "CustNo")
                    Case "Job"
                        AddNewCounter("Job", 7)
                        szNext = GetNextNumber(CounterName, "", "")
                    Case "Dispatch"
                        ' Dispatch, Invoice and unknown names only show a message, so the caller
                        ' receives "".
                        ShowMessageBox("The dispatch counter has not been set.  To fix the problem, use 'Dispatch' from the 'Public Utilities' to set a starting dispatch number.", MsgBoxStyle.Critical, "Error")
                    Case "Invoice"
                        ShowMessageBox("The invoice counter has not been set.  To fix the problem, use 'Set Invoice Counter' from the 'Sales' menu to set a starting invoice number.", MsgBoxStyle.Critical, "Error")
                    Case "Vendor"
                        AddNewCounter("Vendor", 4)
                        szNext = GetNextNumber(CounterName, tbl, "Vendor")
                    Case "PO"
                        AddNewCounter("PO", 15)
                        szNext = GetNextNumber(CounterName, tbl, "PO")
                    Case "Journal"
                        AddNewCounter("Journal", 15)
                        szNext = GetNextNumber(CounterName, "", "")
                    Case "Bill"
                        AddNewCounter("Bill", 10)
                        szNext = GetNextNumber(CounterName, "", "")
                    Case "Employee"
                        AddNewCounter("Employee", 4)
                        szNext = GetNextNumber(CounterName, tbl, field)
                    Case "MerWareOrd"
                        AddNewCounter("MerWareOrd", 8)
                        szNext = GetNextNumber(CounterName, tbl, field)
                    Case "Agreement"
                        AddNewCounter("Agreement", 7)
                        szNext = GetNextNumber(CounterName, tbl, field)
                    Case Else
                        ShowMessageBox("Invalid counter name: " & CounterName, MsgBoxStyle.Critical, "Error ")
                End Select

            End If

        End With

		GetNextNumber = szNext

        Exit Function

ErrHandler:
		' Shows the error, cancels any pending edit and closes both recordsets. It then returns
		' szNext as it stood, which may be a value that was read but never advanced.
		ShowMessageBox("Could not retrieve the next number counter: " & vbCrLf & vbCrLf & Err.Description, MsgBoxStyle.Critical, "Error")
		Err.Number = 0

		If rst.State Then
			If rst.EditMode Then rst.CancelUpdate()
			rst.Close()
        End If

        If rstCheck.State Then rstCheck.Close()

		GetNextNumber = szNext

	End Function

	Public Sub AddNewCounter(CounterKey As String, CounterLength As Integer) Implements ICounters.AddNewCounter
		' adds a new counter record
		Dim rst As New SolveTia.Recordset

        With rst
            .Open("SELECT * FROM [Counter] WHERE [Name] = '" & Replace(CounterKey, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

            ' add counter
            .AddNew()
            .Fields("Name").Value = CounterKey
            ' The first stored value is 1 padded to CounterLength, for example 7 gives "0000001".
            .Fields("Next").Value = Format(1, Mid(szZero, 1, CounterLength))
            .Update()
            .Close()
        End With
    End Sub

	Public Function GetCurrentNumber(CounterKey As String, CounterLength As Integer) As String Implements ICounters.GetCurrentNumber

		Dim rst As New SolveTia.Recordset

		GetCurrentNumber = ""

        With rst
            .Open("SELECT * FROM [Counter] WHERE [Name] = '" & Replace(CounterKey, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            ' A missing counter reports "1" padded to CounterLength, for example 4 gives "0001",
            ' but nothing is stored.
            If .EOF Then
                Dim szNumber As String = "".PadRight(CounterLength, "0"c)
                GetCurrentNumber = Format(Val(1), szNumber)
            Else
                GetCurrentNumber = CStr(.Fields("Next").Value)
            End If
            .Close()
        End With

    End Function

	Public Sub SetCurrentNumber(CounterKey As String, Value As String) Implements ICounters.SetCurrentNumber

		Dim rst As New SolveTia.Recordset

        With rst
            .Open("SELECT * FROM [Counter] WHERE [Name] = '" & Replace(CounterKey, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

            ' Creates the row if it is missing and otherwise overwrites it. Value is stored as
            ' given, so its length sets the width that GetNextNumber keeps afterwards.
            If .EOF Then
                .AddNew()
            Else
                .Edit()
            End If

            .Fields("Name").Value = CounterKey
            .Fields("Next").Value = Value
            .Update()
            .Close()
        End With

    End Sub

End Class

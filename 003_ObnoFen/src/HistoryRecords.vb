' Loads customer history ledger lines into the inherited collection, joining each line to its
' invoice header and employee name. SetProperties must be called before Load, because Load opens
' its recordset on the connection of the stored properties object. Load builds its query from the
' customer and location filters plus an extra condition held by the base class. Failure is
' reported by a False result and a stored message.
Option Strict Off
Option Explicit On

Imports SolveTia
<Serializable()> <System.Xml.Serialization.XmlInclude(GetType(HistoryRecordsBase.HistoryRecord))> Public Class HistoryRecords
	Inherits HistoryRecordsBase

	'local variable to hold reference to properties class
	<NonSerialized()> Private m_objProperties As ESCProperties
	
	'load method
    Public Overrides Function Load(ByVal CustNo As String, ByVal LocNo As String, ByVal TopN As Integer) As Boolean
		Dim Rs As New Recordset
		
		Try
			With Rs
                ' TopN is pasted into the query, so 50 gives "SELECT TOP 50". The left joins keep
                ' ledger lines that have no matching history header, leaving those header fields
                ' null.
                Dim szSQL As String = "SELECT TOP " & TopN.ToString & " HistLed.Counter, HistLed.Date, HistLed.Invoice, HistLed.Code, HistLed.[Desc], HistLed.EPA, HistLed.Reference, History.EmpNo, Employee.EmpName, History.InvoiceAmt FROM HistLed LEFT JOIN History ON HistLed.CustNo = History.CustNo and HistLed.LocNo = History.LocNo and HistLed.Invoice = History.Invoice and HistLed.Date = History.Date LEFT JOIN Employee ON History.EmpNo = Employee.EmpNo"
                Dim szWhere As String = ""
                'ADD PARAMETERS
                If CustNo <> "" Then szWhere = szWhere & "HistLed.[CustNo] = '" & Replace(CustNo, "'", "''") & "'"
                If LocNo <> "" Then
                    If szWhere <> "" Then szWhere = szWhere & " AND "
                    szWhere = szWhere & "HistLed.[LocNo] = '" & Replace(LocNo, "'", "''") & "'"
                End If

                ' This extra condition is appended as raw SQL, so it must already be a valid
                ' condition.
                If m_szSQLWhere <> "" Then
                    If szWhere <> "" Then szWhere = szWhere & " AND "
                    szWhere = szWhere & m_szSQLWhere
                End If

                If szWhere <> "" Then szSQL = szSQL & " WHERE " & szWhere
                ' Sorts newest invoices first, keeping each invoice's lines together in Counter
                ' order.
                szSQL = szSQL & " ORDER BY HistLed.Date DESC, HistLed.Invoice DESC, HistLed.[Counter] ASC"
				.Open(szSQL, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
				While Not .EOF
					'create a new object
                    Dim objHistoryRecord As New HistoryRecordsBase.HistoryRecord
					
                    objHistoryRecord.Counter = modConversions.ObjectToInteger(.Fields("Counter").Value)
                    ' Only a Counter 1 line gets the invoice number, date, employee and amount.
                    ' Other lines keep default values.
                    If objHistoryRecord.Counter = 1 Then
                        objHistoryRecord.Invoice = modConversions.ObjectToString(.Fields("Invoice").Value)

                        If .Fields("Date").Value Is System.DBNull.Value Then
                            objHistoryRecord.InvDate = System.DateTime.MinValue
                        Else
                            objHistoryRecord.InvDate = .Fields("Date").Value
                        End If

                        If .Fields("EmpNo").Value Is System.DBNull.Value Then
                            ' "***" marks a line with no matching history or employee number.
                            objHistoryRecord.EmpNo = "***"
                        Else
                            objHistoryRecord.EmpNo = modConversions.ObjectToString(.Fields("EmpNo").Value)
                        End If

                        If .Fields("EmpName").Value Is System.DBNull.Value Then
                            objHistoryRecord.EmpName = ""
                        Else
                            objHistoryRecord.EmpName = modConversions.ObjectToString(.Fields("EmpName").Value)
                        End If

                        objHistoryRecord.InvAmount = modConversions.ObjectToDouble(.Fields("InvoiceAmt").Value)
                    End If

                    objHistoryRecord.Code = modConversions.ObjectToString(.Fields("Code").Value)
                    objHistoryRecord.Description = modConversions.ObjectToString(.Fields("Desc").Value)
                    ' EPA is read as text and then parsed to a number.
                    objHistoryRecord.EPA = modConversions.StringToDouble(modConversions.ObjectToString(.Fields("EPA").Value))

                    objHistoryRecord.Reference = modConversions.ObjectToString(.Fields("Reference").Value)

					'add to collection
					m_colHistoryRecords.Add(objHistoryRecord)
					
					.MoveNext()
				End While
				
				.Close()
			End With
			
			Load = True
		Catch excep As Exception
			Load = False
			m_szErr = excep.Message
			' A nonzero state means the recordset is still open. Records added before the failure
			' stay in the collection.
			If Rs.State <> 0 Then Rs.Close()
		End Try
	End Function
	
	'set the properties object
    Public Sub SetProperties(ByRef objProperties As ESCProperties)
		' The field is not serialized, so this must be called again after deserialization before
		' any Load.
		m_objProperties = objProperties
	End Sub
End Class

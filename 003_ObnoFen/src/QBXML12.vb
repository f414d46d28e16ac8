' Builds XML request fragments as plain strings, one public method per request kind: queries for
' tax codes, preferences, host, time tracking, employees, payroll wage items and sales reps, plus
' add and modify requests for time entries, employees and sales reps. Each method writes an
' opening "…Rq" element carrying the caller's requestID, then appends optional children only when
' their input is non-empty or non-zero, then closes the element and returns the text. Add/Mod
' pairs share one private body builder (Employee, SalesRep); the Add side passes empty ListID and
' EditSeq so those children drop out. EmployeeQuery reads m_SDKVersion, so SDKVersion must be set
' before it is called. Values go through the class helpers XMLCode, ConvDate, ConvBool, ObjRef,
' Address and the filter builders.
Imports SolveTia

Partial Public Class QBXML

    ''' <summary>
    ''' Children are appended in a fixed sequence: ListID, FullName, MaxReturned, ActiveStatus, the
    ''' two modified dates, then the name filters. A new element has to be placed within that
    ''' sequence. Each optional child is written only when its input is present, so blank inputs
    ''' leave the element out instead of producing an empty tag. The ByRef parameters are only read
    ''' here.
    ''' </summary>
    Public Function CanadaTaxCodeQuery(ByRef RequestID As String, ByRef ListID As String, ByRef Name As String, ByRef MaxReturned As Integer, ByRef ActiveStatus As String, ByRef FromModifiedDate As String, ByRef ToModifiedDate As String, ByRef NameFilterMatchCriterion As String, ByRef NameFilterName As String, ByRef NameRangeFromName As String, ByRef NameRangeToName As String) As String
        Dim strXML As New Text.StringBuilder("")

        ' RequestID is placed inside the double-quoted attribute exactly as given, without
        ' XMLCode, so the caller has to supply text that contains no double quote.
        strXML.Append("    <TaxCodeQueryRq requestID = """)
        strXML.Append(RequestID)
        strXML.Append(""">")
        strXML.Append(vbCrLf)

        ' Len returns 0 for both Nothing and "", so either value omits the element.
        If Len(ListID) > 0 Then
            strXML.Append("      <ListID>")
            strXML.Append(XMLCode(ListID))
            strXML.Append("</ListID>")
            strXML.Append(vbCrLf)
        End If

        If Len(Name) > 0 Then
            strXML.Append("      <FullName>")
            strXML.Append(XMLCode(Mid$(Name, 1, 3)))
            strXML.Append("</FullName>")
            strXML.Append(vbCrLf)
        End If

        ' A MaxReturned of 0 means no limit element at all. The "######0" format prints at least
        ' one digit and no grouping, so 250 becomes <MaxReturned>250</MaxReturned>.
        If Val(MaxReturned) <> 0 Then
            strXML.Append("      <MaxReturned>")
            strXML.Append(Format(MaxReturned, "######0"))
            strXML.Append("</MaxReturned>")
            strXML.Append(vbCrLf)
        End If

        If Len(ActiveStatus) > 0 Then
            strXML.Append("      <ActiveStatus>")
            strXML.Append(XMLCode(ActiveStatus))
            strXML.Append("</ActiveStatus>")
            strXML.Append(vbCrLf)
        End If

        ' The presence test runs on ConvDate's result rather than on the raw text, so an input
        ' that ConvDate turns into an empty string is dropped. ConvDate is called twice, once for
        ' the test and once for the output.
        If Len(ConvDate(FromModifiedDate)) > 0 Then
            strXML.Append("      <FromModifiedDate>")
            strXML.Append(ConvDate(FromModifiedDate))
            strXML.Append("</FromModifiedDate>")
            strXML.Append(vbCrLf)
        End If

        If Len(ConvDate(ToModifiedDate)) > 0 Then
            strXML.Append("      <ToModifiedDate>")
            strXML.Append(ConvDate(ToModifiedDate))
            strXML.Append("</ToModifiedDate>")
            strXML.Append(vbCrLf)
        End If

        ' Both filter fragments are appended unconditionally at indent 8, so whether anything
        ' appears for empty inputs is decided inside NameFilter and NameRangeFilter.
        strXML.Append(NameFilter(8, NameFilterMatchCriterion, NameFilterName))

        strXML.Append(NameRangeFilter(8, NameRangeFromName, NameRangeToName))

        strXML.Append("    </TaxCodeQueryRq>")
        strXML.Append(vbCrLf)

        CanadaTaxCodeQuery = strXML.ToString()
    End Function

    ''' <summary>
    ''' Returns a single self-closing element whose only content is the requestID attribute.
    ''' </summary>
    Public Function PreferencesQuery(ByRef RequestID As String) As String
        Dim strXML As New Text.StringBuilder("")

        strXML.Append("    <PreferencesQueryRq requestID = """)
        strXML.Append(RequestID)
        strXML.Append(""" />")
        strXML.Append(vbCrLf)

        PreferencesQuery = strXML.ToString()
    End Function
	''' <summary>
	''' Same self-closing shape as PreferencesQuery, with HostQueryRq as the element name.
	''' </summary>
	Public Function HostQuery(ByRef RequestID As String) As String
		Dim strXML As New Text.StringBuilder("")

        strXML.Append("    <HostQueryRq requestID = """)
        strXML.Append(RequestID)
        strXML.Append(""" />")
        strXML.Append(vbCrLf)

        HostQuery = strXML.ToString()
    End Function

    ''' <summary>
    ''' Stores the version into m_SDKVersion, which EmployeeQuery reads. Set it to 4 or more before
    ''' calling EmployeeQuery, or that method ignores IncludeRetElement.
    ''' </summary>
    Public WriteOnly Property SDKVersion() As Single
        Set (ByVal Value As Single)
            m_SDKVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the list queries, the dates here are grouped into range filters built by helpers
    ''' instead of being written as separate elements.
    ''' </summary>
    Function TimeTrackingQuery(ByRef RequestID As String, ByVal TxnID As String, ByVal MaxReturned As Integer, ByVal FromModifiedDate As String, ByVal ToModifiedDate As String, ByVal FromTxnDate As String, ByVal ToTxnDate As String, ByVal TxnDateMacro As String, ByVal TimeTrackingEntityListID As String, ByVal FullName As String) As String
        Dim strXML As New Text.StringBuilder("")

        strXML.Append("    <TimeTrackingQueryRq requestID = """)
        strXML.Append(RequestID)
        strXML.Append(""">")
        strXML.Append(vbCrLf)
        ' TxnID and MaxReturned use an 8-space indent, while the filter helpers below receive
        ' their own indent arguments.
        If Len(TxnID) > 0 Then
            strXML.Append("        <TxnID>")
            strXML.Append(XMLCode(TxnID))
            strXML.Append("</TxnID>")
            strXML.Append(vbCrLf)
        End If

        If Val(MaxReturned) <> 0 Then
            strXML.Append("        <MaxReturned>")
            strXML.Append(Format(MaxReturned, "######0"))
            strXML.Append("</MaxReturned>")
            strXML.Append(vbCrLf)
        End If

        ' The range filter is written only when both bounds are present, so a lone From or To date
        ' is silently dropped. The non-short-circuit And evaluates both Len calls, which is
        ' harmless here.
        If ((Len(FromModifiedDate) > 0) And (Len(ToModifiedDate) > 0)) Then
            strXML.Append(ModifiedDateRangeFilter(6, FromModifiedDate, ToModifiedDate))
        End If

        ' TxnDateMacro reaches the output only through this call, so a macro given without both
        ' transaction dates is not sent.
        If ((Len(FromTxnDate) > 0) And (Len(ToTxnDate) > 0)) Then
            strXML.Append(TxnDateRangeFilter(6, FromTxnDate, ToTxnDate, TxnDateMacro))
        End If

        ' ObjRef builds the entity filter at indent 10 from whichever of ListID or FullName is
        ' supplied.
        If (Len(TimeTrackingEntityListID) > 0) Or (Len(FullName) > 0) Then
            strXML.Append(ObjRef(10, "TimeTrackingEntityFilter", TimeTrackingEntityListID, FullName))
        End If

        ' This closing tag has no trailing vbCrLf, so whatever the caller appends next starts on
        ' the same line.
        strXML.Append("    </TimeTrackingQueryRq>")

        Return strXML.ToString()
    End Function

	''' <summary>
	''' Follows the same child layout as CanadaTaxCodeQuery and adds an optional semicolon-separated
	''' IncludeRetElement list and an OwnerID. Name is written in full here.
	''' </summary>
	Function EmployeeQuery(ByRef RequestID As String, ByRef ListID As String, ByRef Name As String, ByRef MaxReturned As Integer, ByRef ActiveStatus As String, ByRef FromModifiedDate As String, ByRef ToModifiedDate As String, ByRef NameFilterMatchCriterion As String, ByRef NameFilterName As String, ByRef NameRangeFromName As String, ByRef NameRangeToName As String, ByVal OwnerID As String, Optional ByVal IncludeRetElement As String = "") As String
		Dim strXML As New Text.StringBuilder("")
		Dim AIncludeRet() As String
		Dim strIncludeRet As String
		strXML.Append("    <EmployeeQueryRq requestID = """)
		strXML.Append(RequestID)
		strXML.Append(""">")
		strXML.Append(vbCrLf)
        If Len(ListID) > 0 Then
            strXML.Append("      <ListID>")
            strXML.Append(XMLCode(ListID))
            strXML.Append("</ListID>")
            strXML.Append(vbCrLf)
        End If

        If Len(Name) > 0 Then
            strXML.Append("      <FullName>")
            strXML.Append(XMLCode(Name))
            strXML.Append("</FullName>")
            strXML.Append(vbCrLf)
        End If

        If Val(MaxReturned) <> 0 Then
            strXML.Append("      <MaxReturned>")
            strXML.Append(Format(MaxReturned, "######0"))
            strXML.Append("</MaxReturned>")
            strXML.Append(vbCrLf)
        End If

        If Len(ActiveStatus) > 0 Then
            strXML.Append("      <ActiveStatus>")
            strXML.Append(XMLCode(ActiveStatus))
            strXML.Append("</ActiveStatus>")
            strXML.Append(vbCrLf)
        End If

        If Len(ConvDate(FromModifiedDate)) > 0 Then
            strXML.Append("      <FromModifiedDate>")
            strXML.Append(ConvDate(FromModifiedDate))
            strXML.Append("</FromModifiedDate>")
            strXML.Append(vbCrLf)
        End If

        If Len(ConvDate(ToModifiedDate)) > 0 Then
            strXML.Append("      <ToModifiedDate>")
            strXML.Append(ConvDate(ToModifiedDate))
            strXML.Append("</ToModifiedDate>")
            strXML.Append(vbCrLf)
        End If

        strXML.Append(NameFilter(8, NameFilterMatchCriterion, NameFilterName))

        strXML.Append(NameRangeFilter(8, NameRangeFromName, NameRangeToName))

        ' And does not short-circuit, so IncludeRetElement.Length is evaluated even when the
        ' version is below 4. An explicit Nothing argument would therefore throw, while the
        ' default "" is fine.
        If m_SDKVersion >= 4 And IncludeRetElement.Length > 0 Then
            ' "ListID;;Name" splits into {"ListID", "", "Name"}. The empty segment is skipped
            ' below, so two IncludeRetElement elements are written.
            AIncludeRet = IncludeRetElement.Split(";"c)
            strIncludeRet = ""
            For Each strIncludeRet In AIncludeRet
                If strIncludeRet.Length > 0 Then
                    strXML.Append("      <IncludeRetElement>")
                    strXML.Append(XMLCode(strIncludeRet))
                    strXML.Append("</IncludeRetElement>")
                    strXML.Append(vbCrLf)
                End If
            Next
        End If

        ' OwnerID is written last, after any IncludeRetElement children.
        If Len(OwnerID) > 0 Then
            strXML.Append("      <OwnerID>")
            strXML.Append(XMLCode(OwnerID))
            strXML.Append("</OwnerID>")
            strXML.Append(vbCrLf)
        End If

        strXML.Append("    </EmployeeQueryRq>")
        strXML.Append(vbCrLf)

        EmployeeQuery = strXML.ToString()
    End Function

	''' <summary>
	''' Shares the child layout of the other list queries. IncludeRetElement is written as one
	''' element with no splitting and no SDK version check.
	''' </summary>
	Function PayrollItemWageQuery(ByRef RequestID As String, ByRef ListID As String, ByRef Name As String, ByRef MaxReturned As Integer, ByRef ActiveStatus As String, ByRef FromModifiedDate As String, ByRef ToModifiedDate As String, ByRef NameFilterMatchCriterion As String, ByRef NameFilterName As String, ByRef NameRangeFromName As String, ByRef NameRangeToName As String, ByVal IncludeRetElement As String) As String
		Dim strXML As New Text.StringBuilder("")

		' The opening and closing tags of this request carry no leading indent, unlike the other
		' requests in this class.
		strXML.Append("<PayrollItemWageQueryRq requestID = """)
		strXML.Append(RequestID)
		strXML.Append(""">")
		strXML.Append(vbCrLf)

		If Len(ListID) > 0 Then
			strXML.Append("      <ListID>")
			strXML.Append(XMLCode(ListID))
			strXML.Append("</ListID>")
			strXML.Append(vbCrLf)
		End If

		If Len(Name) > 0 Then
			strXML.Append("      <FullName>")
			strXML.Append(XMLCode(Name))
			strXML.Append("</FullName>")
			strXML.Append(vbCrLf)
		End If
		If Val(MaxReturned) <> 0 Then
			strXML.Append("      <MaxReturned>")
			strXML.Append(Format(MaxReturned, "######0"))
			strXML.Append("</MaxReturned>")
			strXML.Append(vbCrLf)
		End If

		If Len(ActiveStatus) > 0 Then
			strXML.Append("      <ActiveStatus>")
			strXML.Append(XMLCode(ActiveStatus))
			strXML.Append("</ActiveStatus>")
			strXML.Append(vbCrLf)
		End If

		If Len(ConvDate(FromModifiedDate)) > 0 Then
			strXML.Append("      <FromModifiedDate>")
			strXML.Append(ConvDate(FromModifiedDate))
			strXML.Append("</FromModifiedDate>")
			strXML.Append(vbCrLf)
		End If

		If Len(ConvDate(ToModifiedDate)) > 0 Then
			strXML.Append("      <ToModifiedDate>")
			strXML.Append(ConvDate(ToModifiedDate))
			strXML.Append("</ToModifiedDate>")
			strXML.Append(vbCrLf)
		End If

		strXML.Append(NameFilter(8, NameFilterMatchCriterion, NameFilterName))

		strXML.Append(NameRangeFilter(8, NameRangeFromName, NameRangeToName))

		' The whole string becomes one element, so "A;B" is sent as a single value "A;B", not as
		' two elements.
		If Len(IncludeRetElement) > 0 Then
			strXML.Append("      <IncludeRetElement>")
			strXML.Append(XMLCode(IncludeRetElement))
			strXML.Append("</IncludeRetElement>")
			strXML.Append(vbCrLf)
		End If

		strXML.Append("</PayrollItemWageQueryRq>")

		PayrollItemWageQuery = strXML.ToString()
	End Function

    ''' <summary>
    ''' Converts decimal hours into an "PT{h}H{m}M" duration string. For example, 1.5 gives
    ''' "PT1H30M", 2.25 gives "PT2H15M", and 0 gives "PT0H0M".
    ''' </summary>
    Private Function ConvertToTimeEntryType(ByVal dblHours As Double) As String
		Dim strXML As New Text.StringBuilder("PT")

		Dim intHours As Integer
		Dim intMinutes As Integer

		' Int keeps the whole-hour part of the value.
		intHours = CInt(Int(dblHours))
		' CInt rounds to the nearest minute, which absorbs floating-point error. For 1.2 hours the
		' fraction is 0.1999…, times 60 is 11.999…, which rounds to 12.
		intMinutes = CInt((dblHours - intHours) * 60)

		strXML.Append(intHours.ToString)
		strXML.Append("H")

		strXML.Append(intMinutes.ToString)
		strXML.Append("M")

		ConvertToTimeEntryType = strXML.ToString
	End Function
	''' <summary>
	''' Builds one TimeTrackingAdd request. Reference fields go through ObjRef at indent 12, and
	''' each reference is written when either its ListID or its FullName is given.
	''' </summary>
	Public Function TimeTrackingAdd(ByRef RequestID As String, ByVal TxnDate As String, ByVal EntityRefListID As String, ByVal EntityRefFullName As String, ByVal CustomerRefListID As String, ByVal CustomerRefFullName As String, ByVal ItemServiceRefListID As String, ByVal ItemServiceRefFullName As String, ByVal Rate As Double, ByVal Duration As Double, ByVal ClassRefListID As String, ByVal ClassRefFullName As String, ByVal PayrollItemWageListID As String, ByVal PayrollItemWageFullName As String, ByVal Notes As String, ByVal IsBillable As Boolean) As String
        Dim strXML As New Text.StringBuilder("")
        strXML.Append("    <TimeTrackingAddRq requestID = """)
        strXML.Append(RequestID)
        strXML.Append(""">")
        strXML.Append(vbCrLf)
        strXML.Append("        <TimeTrackingAdd>")
        strXML.Append(vbCrLf)

        ' Presence is decided on the raw TxnDate, while the value written is ConvDate's result.
        If Len(TxnDate) > 0 Then
            strXML.Append("            <TxnDate>")
            strXML.Append(ConvDate(TxnDate))
            strXML.Append("</TxnDate>")
            strXML.Append(vbCrLf)
        End If

        If Len(EntityRefListID) > 0 Or Len(EntityRefFullName) > 0 Then
            strXML.Append(ObjRef(12, "EntityRef", EntityRefListID, EntityRefFullName))
        End If

        If Len(CustomerRefListID) > 0 Or Len(CustomerRefFullName) > 0 Then
            strXML.Append(ObjRef(12, "CustomerRef", CustomerRefListID, CustomerRefFullName))
        End If

        If Len(ItemServiceRefListID) > 0 Or Len(ItemServiceRefFullName) > 0 Then
            strXML.Append(ObjRef(12, "ItemServiceRef", ItemServiceRefListID, ItemServiceRefFullName))
        End If

        ' A rate of 0 is omitted. A non-zero rate is written with Double.ToString.
        If Val(Rate) <> 0 Then
            strXML.Append("            <Rate>")
            strXML.Append(Rate.ToString())
            strXML.Append("</Rate>")
            strXML.Append(vbCrLf)
        End If

        ' Duration has no presence test, so a duration of 0 is still sent as PT0H0M.
        strXML.Append("            <Duration>")
        strXML.Append(ConvertToTimeEntryType(Duration))
        strXML.Append("</Duration>")
        strXML.Append(vbCrLf)

        If Len(ClassRefListID) > 0 Or Len(ClassRefFullName) > 0 Then
            strXML.Append(ObjRef(12, "ClassRef", ClassRefListID, ClassRefFullName))
        End If


        If Len(PayrollItemWageListID) > 0 Or Len(PayrollItemWageFullName) > 0 Then
            strXML.Append(ObjRef(12, "PayrollItemWageRef", PayrollItemWageListID, PayrollItemWageFullName))
        End If

        If Len(Notes) > 0 Then
            strXML.Append("            <Notes>")
            strXML.Append(XMLCode(Notes))
            strXML.Append("</Notes>")
            strXML.Append(vbCrLf)
        End If

        ' Len on a Boolean returns its storage size (2), not a text length. The test therefore
        ' passes for both True and False, and IsBillable is always written.
        If Len(IsBillable) > 0 Then
            strXML.Append("            <IsBillable>")
            strXML.Append(ConvBool(IsBillable))
            strXML.Append("</IsBillable>")
            strXML.Append(vbCrLf)
        End If


        strXML.Append("        </TimeTrackingAdd>")
        strXML.Append(vbCrLf)
        strXML.Append("    </TimeTrackingAddRq>")
        strXML.Append(vbCrLf)

        TimeTrackingAdd = strXML.ToString()

    End Function

    ''' <summary>
    ''' Wraps the shared Employee body. Empty ListID and EditSeq are passed, so an add request
    ''' carries neither, while SSN and Gender are passed through.
    ''' </summary>
    Public Function EmployeeAdd(ByRef RequestID As String, ByRef IsActive As Boolean,
                                            ByRef Salutation As String, ByRef FirstName As String,
                                            ByRef MiddleName As String, ByRef LastName As String, ByRef Suffix As String,
                                            ByRef Addr1 As String, ByRef Addr2 As String,
                                            ByRef City As String, ByRef State As String,
                                            ByRef Zip As String, ByRef Country As String, ByRef printAs As String,
                                            ByRef Phone As String, ByRef Mobile As String, ByRef Pager As String,
                                            ByRef AltPhone As String, ByRef Fax As String, ByRef SSN As String,
                                            ByRef Email As String, ByRef Gender As String, ByRef HiredDate As String,
                                            ByRef ReleasedDate As String, ByRef BirthDate As String, ByRef Notes As String) As String
		Dim strXML As String

        strXML = "    <EmployeeAddRq requestID = """ & RequestID & """>" & vbCrLf
        strXML += "      <EmployeeAdd>" & vbCrLf
        strXML += Employee("", "", IsActive, Salutation, FirstName, MiddleName, LastName, Suffix, Addr1, Addr2, City, State, Zip, Country, printAs, Phone, Mobile, Pager, AltPhone, Fax, SSN, Email, Gender, HiredDate, ReleasedDate, BirthDate, Notes)
        strXML += "      </EmployeeAdd>" & vbCrLf
        strXML += "    </EmployeeAddRq>" & vbCrLf

        Return strXML
    End Function

    ''' <summary>
    ''' Passes ListID and EditSeq through, but replaces SSN and Gender with "", so a modify request
    ''' never contains those two elements.
    ''' </summary>
    Public Function EmployeeMod(ByRef RequestID As String, ByRef ListID As String, ByRef EditSeq As String, ByRef IsActive As Boolean,
                                            ByRef Salutation As String, ByRef FirstName As String,
                                            ByRef MiddleName As String, ByRef LastName As String, ByRef Suffix As String,
                                            ByRef Addr1 As String, ByRef Addr2 As String,
                                            ByRef City As String, ByRef State As String,
                                            ByRef Zip As String, ByRef Country As String, ByRef printAs As String,
                                            ByRef Phone As String, ByRef Mobile As String, ByRef Pager As String,
                                            ByRef AltPhone As String, ByRef Fax As String, ByRef SSN As String,
                                            ByRef Email As String, ByRef HiredDate As String,
                                            ByRef ReleasedDate As String, ByRef BirthDate As String, ByRef Notes As String) As String
        Dim strXML As String

        strXML = "    <EmployeeModRq requestID = """ & RequestID & """>" & vbCrLf
        strXML += "      <EmployeeMod>" & vbCrLf
        strXML += Employee(ListID, EditSeq, IsActive, Salutation, FirstName, MiddleName, LastName, Suffix, Addr1, Addr2, City, State, Zip, Country, printAs, Phone, Mobile, Pager, AltPhone, Fax, "", Email, "", HiredDate, ReleasedDate, BirthDate, Notes)
        strXML += "      </EmployeeMod>" & vbCrLf
        strXML += "    </EmployeeModRq>" & vbCrLf

        Return strXML
    End Function

    ''' <summary>
    ''' Shared body for EmployeeAdd and EmployeeMod. Text fields are cut with Left to fixed widths
    ''' before XMLCode, so the limits count raw characters. For example, a 30-character FirstName is
    ''' sent as its first 25 characters.
    ''' </summary>
    Private Function Employee(ByRef ListID As String, ByRef EditSeq As String, ByRef IsActive As Boolean,
                                            ByRef Salutation As String, ByRef FirstName As String,
                                            ByRef MiddleName As String, ByRef LastName As String, ByRef Suffix As String,
                                            ByRef Addr1 As String, ByRef Addr2 As String,
                                            ByRef City As String, ByRef State As String,
                                            ByRef Zip As String, ByRef Country As String, ByRef printAs As String,
                                            ByRef Phone As String, ByRef Mobile As String, ByRef Pager As String,
                                            ByRef AltPhone As String, ByRef Fax As String, ByRef SSN As String,
                                            ByRef Email As String, ByRef Gender As String, ByRef HiredDate As String,
                                            ByRef ReleasedDate As String, ByRef BirthDate As String, ByRef Notes As String) As String
		Dim strXML As String
		strXML = ""

        If Len(ListID) > 0 Then
            strXML += "        <ListID>" & XMLCode(ListID) & "</ListID>" & vbCrLf
        End If

        If Len(EditSeq) > 0 Then
            strXML += "        <EditSequence>" & XMLCode(EditSeq) & "</EditSequence>" & vbCrLf
        End If

        ' IsActive has no presence test and is always written through ConvBool.
        strXML += "        <IsActive>" & ConvBool(IsActive) & "</IsActive>" & vbCrLf

        If Len(Salutation) > 0 Then
            ' Salutation is cut to 15 characters, and FirstName and LastName below are cut to 25.
            strXML += "        <Salutation>" & XMLCode(Left(Salutation, 15)) & "</Salutation>" & vbCrLf
        End If

        If Len(FirstName) > 0 Then
            strXML += "        <FirstName>" & XMLCode(Left(FirstName, 25)) & "</FirstName>" & vbCrLf
        End If

        If Len(MiddleName) > 0 Then
            ' MiddleName is cut to a single character, so "Anne" is sent as "A".
            strXML += "        <MiddleName>" & XMLCode(Left(MiddleName, 1)) & "</MiddleName>" & vbCrLf
        End If

        If Len(LastName) > 0 Then
            strXML += "        <LastName>" & XMLCode(Left(LastName, 25)) & "</LastName>" & vbCrLf
        End If

        ' Address builds the EmployeeAddress block at indent 8 from Addr1, Addr2, City, State and
        ' Zip.
        strXML += Address(8, "EmployeeAddress", Addr1, Addr2, City, State, Zip)

        If Len(printAs) > 0 Then
            strXML += "        <PrintAs>" & XMLCode(printAs) & "</PrintAs>" & vbCrLf
        End If

        If Len(Phone) > 0 Then
            ' Phone, Pager, AltPhone and Fax are each cut to 21 characters.
            strXML += "        <Phone>" & XMLCode(Left(Phone, 21)) & "</Phone>" & vbCrLf
        End If

        If Len(Pager) > 0 Then
            strXML += "        <Pager>" & XMLCode(Left(Pager, 21)) & "</Pager>" & vbCrLf
        End If

        If Len(AltPhone) > 0 Then
            strXML += "        <AltPhone>" & XMLCode(Left(AltPhone, 21)) & "</AltPhone>" & vbCrLf
        End If

        If Len(Fax) > 0 Then
            strXML += "        <Fax>" & XMLCode(Left(Fax, 21)) & "</Fax>" & vbCrLf
        End If

        If Len(SSN) > 0 Then
            strXML += "        <SSN>" & XMLCode(SSN) & "</SSN>" & vbCrLf
        End If

        If Len(Email) > 0 Then
            ' Email is cut to 99 characters. SSN, Gender, PrintAs and Notes are sent uncut.
            strXML += "        <Email>" & XMLCode(Left(Email, 99)) & "</Email>" & vbCrLf
        End If

        If Len(Gender) > 0 Then
            strXML += "        <Gender>" & XMLCode(Gender) & "</Gender>" & vbCrLf
        End If

        ' As in the queries, each date is tested on ConvDate's result, so an input that converts
        ' to empty is omitted.
        If Len(ConvDate(HiredDate)) > 0 Then
            strXML += "        <HiredDate>" & ConvDate(HiredDate) & "</HiredDate>" & vbCrLf
        End If

        If Len(ConvDate(ReleasedDate)) > 0 Then
            strXML += "        <ReleasedDate>" & ConvDate(ReleasedDate) & "</ReleasedDate>" & vbCrLf
        End If

        If Len(ConvDate(BirthDate)) > 0 Then
            strXML += "        <BirthDate>" & ConvDate(BirthDate) & "</BirthDate>" & vbCrLf
        End If

        If Len(Notes) > 0 Then
            strXML += "        <Notes>" & XMLCode(Notes) & "</Notes>" & vbCrLf
        End If

        Return strXML
    End Function

    ''' <summary>
    ''' Passes "" for ListID and EditSeq, which satisfies SalesRep's non-Nothing requirement and
    ''' omits both elements.
    ''' </summary>
    Public Function SalesRepAdd(ByRef RequestID As String, ByVal Initial As String, ByVal IsActive As Boolean, ByVal SalesRepEntityListID As String, ByVal SalesRepEntityFullName As String) As String
        Dim strXML As New Text.StringBuilder

        strXML.Append("    <SalesRepAddRq requestID = """ & RequestID & """>")
        strXML.Append(vbCrLf)
        strXML.Append("      <SalesRepAdd>")
        strXML.Append(vbCrLf)

        strXML.Append(SalesRep("", "", Initial, IsActive, SalesRepEntityListID, SalesRepEntityFullName))

        strXML.Append("      </SalesRepAdd>")
        strXML.Append(vbCrLf)
        strXML.Append("    </SalesRepAddRq>")
        strXML.Append(vbCrLf)

        Return strXML.ToString()
    End Function

    ''' <summary>
    ''' Passes ListID and EditSeq through to SalesRep so that they head the modify body.
    ''' </summary>
    Public Function SalesRepMod(ByRef RequestID As String, ByVal ListID As String, ByVal EditSeq As String, ByVal Initial As String, ByVal IsActive As Boolean, ByVal SalesRepEntityListID As String, ByVal SalesRepEntityFullName As String) As String
        Dim strXML As New Text.StringBuilder

        strXML.Append("    <SalesRepModRq requestID = """ & RequestID & """>")
        strXML.Append(vbCrLf)
        strXML.Append("      <SalesRepMod>")
        strXML.Append(vbCrLf)

        strXML.Append(SalesRep(ListID, EditSeq, Initial, IsActive, SalesRepEntityListID, SalesRepEntityFullName))

        strXML.Append("      </SalesRepMod>")
        strXML.Append(vbCrLf)
        strXML.Append("    </SalesRepModRq>")
        strXML.Append(vbCrLf)

        Return strXML.ToString()
    End Function

    ''' <summary>
    ''' Uses String.Length instead of Len, so every string argument must be non-Nothing or the call
    ''' throws. IsActive is always written.
    ''' </summary>
    Private Function SalesRep(ByVal ListID As String, ByVal EditSeq As String, ByVal Initial As String, ByVal IsActive As Boolean, ByVal SalesRepEntityListID As String, ByVal SalesRepEntityFullName As String) As String
        Dim strXML As New Text.StringBuilder

        If (ListID.Length > 0) Then
            strXML.Append("        <ListID>")
            strXML.Append(XMLCode(ListID))
            strXML.Append("</ListID>")
            strXML.Append(vbCrLf)
        End If
        If (EditSeq.Length > 0) Then
            strXML.Append("        <EditSequence>")
            strXML.Append(XMLCode(EditSeq))
            strXML.Append("</EditSequence>")
            strXML.Append(vbCrLf)
        End If
        If (Initial.Length > 0) Then
            strXML.Append("        <Initial>")
            strXML.Append(XMLCode(Initial))
            strXML.Append("</Initial>")
            strXML.Append(vbCrLf)
        End If
        strXML.Append("        <IsActive>")
        strXML.Append(ConvBool(IsActive))
        strXML.Append("</IsActive>")
        strXML.Append(vbCrLf)
        ' The entity reference is written at indent 8 when either its ListID or its FullName is
        ' given.
        If (SalesRepEntityListID.Length > 0) Or (SalesRepEntityFullName.Length > 0) Then
            strXML.Append(ObjRef(8, "SalesRepEntityRef", SalesRepEntityListID, SalesRepEntityFullName))
        End If

        Return strXML.ToString()
    End Function

    ''' <summary>
    ''' Like SalesRep, this uses .Length, so ListID and FullName must not be Nothing. MaxReturned 0
    ''' omits the limit.
    ''' </summary>
    Public Function SalesRepQuery(ByRef RequestID As String, ByRef ListID As String, ByRef FullName As String, ByRef MaxReturned As Integer) As String
        Dim strXML As New Text.StringBuilder

        strXML.Append("    <SalesRepQueryRq requestID = """ & RequestID & """>")
        strXML.Append(vbCrLf)
        If (ListID.Length > 0) Then
            strXML.Append("      <ListID>")
            strXML.Append(XMLCode(ListID))
            strXML.Append("</ListID>")
            strXML.Append(vbCrLf)
        End If
        If (FullName.Length > 0) Then
            strXML.Append("      <FullName>")
            strXML.Append(XMLCode(FullName))
            strXML.Append("</FullName>")
            strXML.Append(vbCrLf)
        End If
        If (MaxReturned <> 0) Then
            strXML.Append("      <MaxReturned>")
            strXML.Append(Format(MaxReturned, "######0"))
            strXML.Append("</MaxReturned>")
            strXML.Append(vbCrLf)
        End If
        strXML.Append("    </SalesRepQueryRq>")
        strXML.Append(vbCrLf)

        Return strXML.ToString()
    End Function

End Class

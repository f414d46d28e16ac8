''' <summary>
''' Builds fixed-width text records from field values and joins them into one export text, one
''' record per line. Each concrete record derives from RecordTemplate over an enum of its fields and
''' fills m_RecordDescriptions with width and content rules. It stores values through SetValue,
''' which checks them with the shared Validators, and ToString then lays the values out field by
''' field, zero-padding monetary fields and space-padding the rest. A builder derived from
''' FormBuilderBase collects records through AddRecord, and Export first runs the subclass's
''' ValidateBeforeExport and then concatenates each record's text, failing on a record that holds
''' nothing but zeros and blanks between its first two characters and its last one. Errors come back
''' as ReturnCodes with a message left in ErrorDescription, and Enumerations holds lookup tables of
''' state, country and territory codes, the first two of which are read by the validators.
''' </summary>
Friend MustInherit Class PayrollEFW2

#Region "Enums and Interfaces"


    ''' <summary>
    ''' Status values returned by SetValue, AddRecord and Export. Ok is zero, and every other value
    ''' means the operation was refused, with a message left in the relevant ErrorDescription.
    ''' </summary>
    Public Enum ReturnCodes As Short
        Ok = 0
        Err = 1
        WrongOrder = 2 'Same operation was performed or called in an order opposite to its logical one
        InvalidChar = 3 'String cntains invalid characters
        ExceededMax = 4  'String is too long
        CouldNotBeModified = 5 'Field is not meant to change
    End Enum

    ''' <summary>
    ''' What a builder needs from each record: RecordCode names the record in Export's error
    ''' message, and Export supplies the record's full text line.
    ''' </summary>
    Public Interface IEFW2Record
        ReadOnly Property RecordCode As String
        ReadOnly Property Export As String
    End Interface

#End Region
#Region "Builder Base"

    ''' <summary>
    ''' Base for a form builder. Subclasses decide in AddRecord which records to accept and in
    ''' ValidateBeforeExport whether the collected set is complete, while this class owns the list
    ''' and assembles the text.
    ''' </summary>
    Public MustInherit Class FormBuilderBase
        Private m_ErrorDescription As String
        ''' <summary>
        ''' Records are kept in the order they were added, and Export writes them in exactly this
        ''' order, one per line.
        ''' </summary>
        Protected m_records As List(Of IEFW2Record)
        ''' <summary>
        ''' Checked at the start of every Export. Any result other than Ok makes Export return an
        ''' empty string without reading the records.
        ''' </summary>
        Protected MustOverride ReadOnly Property ValidateBeforeExport As ReturnCodes
        Public MustOverride Function AddRecord(ByVal Record As IEFW2Record) As ReturnCodes

        Public Sub New()
            m_records = New List(Of IEFW2Record)
        End Sub

        ''' <summary>
        ''' Only the record list is emptied; ErrorDescription keeps its last message.
        ''' </summary>
        Public Sub Clear()
            m_records.Clear()
        End Sub

        ''' <summary>
        ''' ErrorCode is passed by reference so a caller can supply a variable to learn why the
        ''' result is empty. A caller who omits it sees only the empty string.
        ''' </summary>
        Public Function Export(Optional ByRef ErrorCode As ReturnCodes = ReturnCodes.Ok) As String
            ErrorCode = ValidateBeforeExport

            If ErrorCode <> ReturnCodes.Ok Then
                Return String.Empty
            End If

            Dim W2Export As New Text.StringBuilder

            ' Each record's Export is read once here, and AppendLine adds Environment.NewLine
            ' after every record, including the last.
            For Each record In m_records

                Dim currentRecord = record.Export

                ' A record judged empty aborts the whole export instead of being skipped, so no
                ' partial text is returned, and the error text names the record by its RecordCode.
                If Not isEmpty(currentRecord) Then
                    W2Export.AppendLine(currentRecord)
                Else
                    ErrorCode = ReturnCodes.Err
                    ErrorDescription = record.RecordCode & " is empty, empty records are not allowed."
                    Return String.Empty
                End If

            Next
            Return W2Export.ToString
        End Function

        ''' <summary>
        ''' Only derived builders can write this. Export fills it when it rejects an empty record.
        ''' </summary>
        Public Property ErrorDescription() As String
            Get
                Return m_ErrorDescription
            End Get
            Protected Set(ByVal value As String)
                m_ErrorDescription = value
            End Set
        End Property

        ''' <summary>
        ''' Ignores the first two characters and the last one, then requires every remaining
        ''' character to be a zero, space, CR or LF. For "RA00 0 " the middle span "00 0" qualifies,
        ''' so the record counts as empty; any letter or non-zero digit in that span makes it
        ''' non-empty.
        ''' </summary>
        Private Function isEmpty(ByVal RecordText As String) As Boolean
            RecordText = Mid(RecordText, 3, RecordText.Length - 3)

            For Each s In RecordText
                If Not s = "0"c And Not s = " "c And Not s = vbCr And Not s = vbLf Then Return False
            Next
            Return True
        End Function
    End Class

#End Region

#Region "Record Template"

    ''' <summary>
    ''' Base for one fixed-width record type. F must be an enum listing the record's fields; the
    ''' derived class supplies one RecordDescription per enum member, and values are then stored as
    ''' strings keyed by field and laid out by ToString.
    ''' </summary>
    <ComponentModel.Description("RecordTemplate requires enum of all fields for a new record.")>
    MustInherit Class RecordTemplate(Of F)
        Implements IEFW2Record

#Region "Exceptions and Structures"

        ''' <summary>
        ''' Raised by ValidateTotalLengthOfRecord when the field widths do not add up to the
        ''' required length. Browsable(False) keeps these nested exception types out of designer
        ''' property lists.
        ''' </summary>
        <ComponentModel.Browsable(False)>
        Class IncorrectRecordLengthException
            Inherits ApplicationException

            Public Sub New()

            End Sub
            Public Sub New(ByVal message As String)
                MyBase.New(message)
            End Sub

        End Class

        ''' <summary>
        ''' Thrown by SetValue when a field has no entry in m_RecordDescriptions, that is, when the
        ''' derived class did not describe it.
        ''' </summary>
        <ComponentModel.Browsable(False)>
        Class RecordDescriptionNotSetException
            Inherits ApplicationException

            Public Sub New(ByVal message As String)
                MyBase.New(message)
            End Sub
        End Class

        ''' <summary>
        ''' Thrown by the constructor when F is not an enum, because the class relies on enum
        ''' reflection to list and parse its fields.
        ''' </summary>
        <ComponentModel.Browsable(False)>
        Class IncorrectGenericException
            Inherits ApplicationException

            Public Sub New(ByVal message As String)
                MyBase.New(message)
            End Sub
        End Class

        ''' <summary>
        ''' Per-field layout and validation rules. Length is both the fixed output width in
        ''' characters and the maximum accepted value length.
        ''' </summary>
        Protected Structure RecordDescription
            Public Length As Short
            ''' <summary>
            ''' Selects digit-only validation in SetValue; when False, the field is checked as
            ''' alphanumeric instead.
            ''' </summary>
            Public IsNumberic As Boolean
            ''' <summary>
            ''' Makes SetValue call the derived ValidateSpecial after the generic character checks
            ''' pass.
            ''' </summary>
            Public IsSpecific As Boolean
            ''' <summary>
            ''' Write-once: after a field holds a value, SetValue refuses any further value for it,
            ''' even an identical one.
            ''' </summary>
            Public IsStatic As Boolean
            ''' <summary>
            ''' Monetary fields are left-padded with zeros in ToString instead of right-padded with
            ''' spaces.
            ''' </summary>
            Public IsMonetary As Boolean
            ''' <summary>
            ''' Email fields use the email check instead of the numeric or alphanumeric checks, skip
            ''' ValidateSpecial, and keep their letter case on export.
            ''' </summary>
            Public IsEmail As Boolean

            Public Sub New(ByVal Length As Short, Optional ByVal IsNumeric As Boolean = False, Optional ByVal IsSpecific As Boolean = False,
                           Optional IsStatic As Boolean = False, Optional IsMonetary As Boolean = False, Optional IsEmail As Boolean = False)
                Me.Length = Length
                Me.IsNumberic = IsNumeric
                Me.IsSpecific = IsSpecific
                Me.IsStatic = IsStatic
                Me.IsMonetary = IsMonetary
                Me.IsEmail = IsEmail
            End Sub
        End Structure


#End Region
#Region "Internal Properties and Members"
        ''' <summary>
        ''' Must hold an entry for a member of F before SetValue or ToString touches that member.
        ''' ToString reads an entry for every member and fails with KeyNotFoundException on a
        ''' missing one.
        ''' </summary>
        Protected m_RecordDescriptions As New Dictionary(Of F, RecordDescription)
        Private m_ErrorDescription As String
        ''' <summary>
        ''' Holds only fields that were set successfully; fields absent here export as padding only.
        ''' </summary>
        Private m_values As New Dictionary(Of F, String)

#End Region

        ''' <summary>
        ''' The enum requirement is enforced at run time, so a wrong type argument surfaces when the
        ''' first record object is constructed.
        ''' </summary>
        Public Sub New()
            Dim T = GetType(F)
            If Not T.IsEnum Then
                Throw New IncorrectGenericException("Incorrect generic parameter, Enum expected.")
            End If
        End Sub

#Region "Set and Get Value"
        ''' <summary>
        ''' Returns an empty string for a field that was never set, so callers need not check for
        ''' Nothing.
        ''' </summary>
        Public Function GetValue(ByVal Field As F) As String
            If m_values.ContainsKey(Field) Then
                Return m_values(Field)
            Else
                Return String.Empty
            End If
        End Function

        ''' <summary>
        ''' Checks run in a fixed order and stop at the first failure: the write-once rule, then
        ''' length, then character content, then ValidateSpecial. Only a value that passes all of
        ''' them replaces the stored one; on failure the previous value stays. A Nothing Value fails
        ''' inside ValidateLength when its Length is read, so callers must pass a string.
        ''' </summary>
        Public Function SetValue(ByVal Field As F, ByVal Value As String) As ReturnCodes
            Dim returnCode As ReturnCodes = ReturnCodes.Ok
            Dim FieldDescription As RecordDescription = Nothing

            If Not m_RecordDescriptions.ContainsKey(Field) Then
                Throw New RecordDescriptionNotSetException("Field description  for " & Field.ToString & " was not found")
            Else
                FieldDescription = m_RecordDescriptions(Field)
            End If

            ' Example for a field of Length 9: "123456789" passes the length check, while
            ' "1234567890" yields ExceededMax with the description "String exceeded maximum
            ' length: 1234567890".
            If FieldDescription.IsStatic AndAlso m_values.ContainsKey(Field) Then
                returnCode = SetErrorCondition(ReturnCodes.CouldNotBeModified)
            ElseIf Not Validators.ValidateLength(Value, FieldDescription.Length) Then
                returnCode = SetErrorCondition(ReturnCodes.ExceededMax)
            Else

                ' Email fields take only this branch, so neither the numeric and alphanumeric
                ' tests nor ValidateSpecial run for them.
                If FieldDescription.IsEmail Then
                    If Not Validators.ValidateEmail(Value) Then
                        returnCode = SetErrorCondition(ReturnCodes.InvalidChar)
                    End If
                ElseIf FieldDescription.IsNumberic AndAlso Not Validators.ValidateNumeric(Value) Then
                    returnCode = SetErrorCondition(ReturnCodes.InvalidChar)
                ElseIf Not FieldDescription.IsNumberic AndAlso Not Validators.ValidateAphanumeric(Value) Then
                    returnCode = SetErrorCondition(ReturnCodes.InvalidChar)

                ElseIf FieldDescription.IsSpecific AndAlso Not ValidateSpecial(Field, Value) Then
                    returnCode = ReturnCodes.Err
                End If
            End If

            If returnCode = ReturnCodes.Ok Then
                Try
                    m_values(Field) = Value
                    ' Success clears the description to an empty string, so a message from an
                    ' earlier failed call does not linger.
                    returnCode = SetErrorCondition(ReturnCodes.Ok)
                Catch ex As Exception
                    returnCode = SetErrorCondition(ReturnCodes.Err)
                    ErrorDescription = ErrorDescription & "Error while adding a value " & Value & vbCrLf & ex.Message
                End Try
            Else
                ' Every failure message ends with the rejected value, for example "String contains
                ' an invalid character: A1#".
                ErrorDescription = ErrorDescription & ": " & Value
            End If

            Return returnCode
        End Function

        ''' <summary>
        ''' Written by SetErrorCondition and extended by SetValue; only derived records can set it
        ''' directly.
        ''' </summary>
        Public Property ErrorDescription() As String
            Get
                Return m_ErrorDescription
            End Get
            Protected Set(ByVal value As String)
                m_ErrorDescription = value
            End Set
        End Property

        ''' <summary>
        ''' Stores the fixed message for a code in m_ErrorDescription and returns the code
        ''' unchanged, so a caller can assign and report in one expression.
        ''' </summary>
        Private Function SetErrorCondition(ByVal ReturnCode As ReturnCodes) As ReturnCodes

            Select Case ReturnCode
                Case ReturnCodes.CouldNotBeModified
                    m_ErrorDescription = "Value is static and could not be modified"
                Case ReturnCodes.WrongOrder
                    m_ErrorDescription = "Function was called in the wrong order"
                Case ReturnCodes.Err
                    m_ErrorDescription = "There was an unspecified error"
                Case ReturnCodes.ExceededMax
                    m_ErrorDescription = "String exceeded maximum length"
                Case ReturnCodes.InvalidChar
                    m_ErrorDescription = "String contains an invalid character"
                Case ReturnCodes.Ok
                    m_ErrorDescription = ""
            End Select

            Return ReturnCode
        End Function

#End Region

        ''' <summary>
        ''' Sums the widths of all described fields and compares the sum with RequiredLength. With
        ''' fields of widths 2, 9 and 501, the total of 512 matches the default. A mismatch throws
        ''' unless ThrowException is False, in which case it returns False.
        ''' </summary>
        Protected Function ValidateTotalLengthOfRecord(Optional ByVal RequiredLength As Int16 = 512, Optional ThrowException As Boolean = True) As Boolean
            Dim totalLength As Integer = 0
            Dim isValid As Boolean = True

            For Each fd In m_RecordDescriptions.Values
                totalLength += fd.Length
            Next

            If Not totalLength = RequiredLength Then
                isValid = False
            End If

            If Not isValid And ThrowException Then
                Throw New IncorrectRecordLengthException("Required length 512 bytes, current length " & totalLength)
            End If

            Return isValid
        End Function

#Region "ToString Override"
        Protected MustOverride Function ValidateSpecial(ByVal Field As F, ByVal Value As String) As Boolean
        Public MustOverride ReadOnly Property RecordCode As String Implements IEFW2Record.RecordCode

        ''' <summary>
        ''' Export simply returns the ToString layout, so the two always give the same text.
        ''' </summary>
        ReadOnly Property Export As String Implements IEFW2Record.Export
            Get
                Return ToString()
            End Get
        End Property


        ''' <summary>
        ''' Walks the enum's fields in the order Type.GetFields returns them, so the output field
        ''' order follows that reflection order. Each value is uppercased unless it is an email,
        ''' then padded to exactly its Length. A monetary field of Length 11 holding "12345" becomes
        ''' "00000012345", and a text field of Length 5 holding "ab" becomes "AB   ". Padding never
        ''' truncates, so the fixed width depends on SetValue having refused longer values.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim result As New Text.StringBuilder
            Dim T = GetType(F)
            Dim fields = T.GetFields()

            For Each fieldInfo In fields

                ' Skips the enum's runtime backing field, which is not one of the record's fields.
                If fieldInfo.IsSpecialName Then Continue For


                ' Parsing by name turns the reflected field back into an F value for the
                ' dictionary lookups.
                Dim currentField As F = [Enum].Parse(GetType(F), fieldInfo.Name)
                Dim resultValue As String = ""

                If m_values.ContainsKey(currentField) Then
                    resultValue = GetValue(currentField)
                End If

                Dim fd As RecordDescription = m_RecordDescriptions(currentField)

                If Not fd.IsEmail Then
                    resultValue = resultValue.ToUpperInvariant
                End If

                If fd.IsMonetary Then
                    result.Append(resultValue.PadLeft(fd.Length, "0"c))
                Else
                    result.Append(resultValue.PadRight(fd.Length, " "c))
                End If
            Next
            Return result.ToString
        End Function
#End Region

#Region "SinglePropAssignmet"

        ''' <summary>
        ''' Numeric view of a field, exposed as the default property so that record(field) reads and
        ''' writes it. The getter returns 0 for an unset or non-integer value. The setter stores the
        ''' number's text through SetValue and discards the return code, so a refused value leaves
        ''' the old one in place, with the reason only in ErrorDescription.
        ''' </summary>
        Default Friend Property IntValue(ByVal Field As F) As Long
            Get
                Dim resultNumber As Long = 0
                If Long.TryParse(GetValue(Field), resultNumber) Then
                    Return resultNumber
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Long)
                SetValue(Field, value.ToString)
            End Set
        End Property

        ''' <summary>
        ''' Adds another record R into this one field by field. For every name in F that T also
        ''' defines, R's value is read through a late-bound GetValue call and added into this
        ''' record's field of the same name. If this field holds "100" and R's holds "250", the
        ''' field ends up as "350".
        ''' </summary>
        Public Sub Add_Record(Of T)(R As Object)

            For Each valueName In GetType(F).GetEnumNames()

                ' RecordIdentifier is excluded so the record's type code is never summed.
                If valueName = "RecordIdentifier" Then Continue For

                If [Enum].IsDefined(GetType(T), valueName) Then
                    Dim value As String = R.GetValue([Enum].Parse(GetType(T), valueName))

                    ' A missing value in R counts as zero, so the addition always has a number to
                    ' work with.
                    If String.IsNullOrEmpty(value) Then value = "0"


                    Dim field As F = [Enum].Parse(GetType(F), valueName)
                    ' Reads the current total through IntValue, which gives 0 when unset, adds R's
                    ' value after converting its text to a number, and writes the sum back through
                    ' SetValue with all of its checks.
                    Me.IntValue(field) += value

                End If
            Next
        End Sub

#End Region
    End Class

#End Region

#Region "Validators"
    ''' <summary>
    ''' Shared character and code checks. SetValue uses the length, numeric, alphanumeric and email
    ''' checks.
    ''' </summary>
    Friend Class Validators
        ''' <summary>
        ''' Accepts letters, digits, space, apostrophe and hyphen, judged by character code. An
        ''' empty string passes.
        ''' </summary>
        Friend Shared Function ValidateAphanumeric(ByVal Value As String) As Boolean
            For Each Letter In Value
                Dim letterCode As Short = AscW(Letter)
                ' The first group flags codes below 48, above 122, or between 90 and 97. The Xor
                ' chain is True for every code except 32, 39 and 45, because each of those makes
                ' exactly one operand False, and True Xor True Xor False is False. So a space
                ' passes, while '#' (35) is rejected.
                If (letterCode < 48 Or letterCode > 122 Or (letterCode > 90 And letterCode < 97)) _
                    And (Not letterCode = 32 Xor Not letterCode = 39 Xor Not letterCode = 45) Then
                    Return False
                End If

                ' Codes 58 to 64 fall inside the 48 to 122 range that the first test lets through,
                ' so they are rejected here; ':' and '@' are examples.
                If letterCode > 57 And letterCode < 65 Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' A value of equal length is accepted; only strictly longer values fail.
        ''' </summary>
        Friend Shared Function ValidateLength(ByVal Value As String, ByVal Length As Integer) As Boolean
            If Value.Length > Length Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Accepts only the characters '0' through '9'. An empty string passes.
        ''' </summary>
        Friend Shared Function ValidateNumeric(ByVal Value As String) As Boolean
            For Each Number In Value
                Dim currentNumberCode As Short = AscW(Number)
                If currentNumberCode < 48 Or currentNumberCode > 57 Then
                    Return False
                End If
            Next
            Return True
        End Function

        Friend Shared Function ValidateEmail(ByVal Email As String) As Boolean
            If InStr(Email, "@") = 0 Then Return False

            If InStr(Email, ".") = 0 Then Return False

            Dim checkEmail = Email.Split("@"c, "."c)

            For Each part In checkEmail
                If Not ValidateAphanumeric(part) Then Return False
            Next

            Dim checkEmailRegExp As New System.Text.RegularExpressions.Regex("")

            Return True
        End Function

        ''' <summary>
        ''' Rejects a value whose first two characters match one of the listed prefixes, then
        ''' requires all digits; length is not checked here.
        ''' </summary>
        Friend Shared Function ValidateEIN(ByVal EIN As String) As Boolean


            Select Case Mid(EIN, 1, 2)
                Case "07", "08", "09", "17", "18", "19", "28", "29", "69", "70", "78", "79", "89"
                    Return False
            End Select

            Return ValidateNumeric(EIN)
        End Function

        ''' <summary>
        ''' Value must be non-empty, because its first character is read directly. Rejects a leading
        ''' 8 or 9 and the three listed literal values, then requires all digits.
        ''' </summary>
        Friend Shared Function ValidateSSN(ByVal Value As String) As Boolean
            If Value(0) = "8"c Or Value(0) = "9"c Or Value = "111111111" Or Value = "333333333" Or Value = "123456789" Then
                Return False
            End If

            Return ValidateNumeric(Value)
        End Function

        ''' <summary>
        ''' The lookup uses the dictionary's default case-sensitive comparer, so "CA" passes and
        ''' "ca" fails.
        ''' </summary>
        Friend Shared Function ValidateStateAbbreviation(ByVal StateAbbreviation As String) As Boolean
            If Not Enumerations.States.ContainsKey(StateAbbreviation) Then Return False
            Return ValidateAphanumeric(StateAbbreviation)
        End Function

        ''' <summary>
        ''' Checks against the keys of the Countries table, case-sensitively. This table is separate
        ''' from the state abbreviations, so "CA" here matches the Countries entry.
        ''' </summary>
        Friend Shared Function ValidateCountryCode(ByVal CountryCode As String) As Boolean
            If Not Enumerations.Countries.ContainsKey(CountryCode) Then Return False
            Return ValidateAphanumeric(CountryCode)
        End Function

        ''' <summary>
        ''' State code is the number, not abbreviation
        ''' </summary>
        ''' <param name="StateCode"></param>
        ''' <returns></returns>
        Friend Shared Function ValidateStateCode(ByVal StateCode As String) As Boolean
            ' A linear scan that compares whole strings, so "06" matches but "6" does not.
            Dim isValid As Boolean = False
            Dim states = Enumerations.States.Values
            For Each state In states
                If state.NumericCode = StateCode Then
                    isValid = True
                    Exit For
                End If
            Next

            Return isValid
        End Function
    End Class

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Lookup tables filled once by the shared constructor on first use of the class. They are
    ''' public, mutable dictionaries shared by the whole program.
    ''' </summary>
    Class Enumerations
        ''' <summary>
        ''' The shared field initializers below run before this body, so the three dictionaries
        ''' exist when the populate methods add to them. Dictionary.Add throws on a repeated key, so
        ''' each populate method must run only once, which the shared constructor ensures.
        ''' </summary>
        Shared Sub New()
            PopulateStates()
            PopulateCountries()
            PopulateUSTerritories()
        End Sub
        ''' <summary>
        ''' Holds a state's name and its two-digit numeric code, kept as text with the leading zero.
        ''' </summary>
        Public Structure StatesContext
            Dim Name As String
            Dim NumericCode As String

            Public Sub New(ByVal Name As String, ByVal NumericCode As String)
                Me.Name = Name
                Me.NumericCode = NumericCode
            End Sub
        End Structure

        ''' <summary>
        ''' Keyed by two-letter abbreviation. ValidateStateAbbreviation reads the keys, and
        ''' ValidateStateCode reads the NumericCode values.
        ''' </summary>
        Public Shared States As New Dictionary(Of String, StatesContext)
        Private Shared Sub PopulateStates()
            States.Add("AL", New StatesContext("Alabama", "01"))
            States.Add("AK", New StatesContext("Alaska", "02"))
            States.Add("AZ", New StatesContext("Arizona", "04"))
            States.Add("AR", New StatesContext("Arkansas", "05"))
            States.Add("CA", New StatesContext("California", "06"))
            States.Add("CO", New StatesContext("Colorado", "08"))
            States.Add("CT", New StatesContext("Connecticut", "09"))
            States.Add("DE", New StatesContext("Delaware", "10"))
            States.Add("DC", New StatesContext("District of Columbia", "11"))
            States.Add("FL", New StatesContext("Florida", "12"))
            States.Add("GA", New StatesContext("Georgia", "13"))
            States.Add("HI", New StatesContext("Hawaii", "15"))
            States.Add("ID", New StatesContext("Idaho", "16"))
            States.Add("IL", New StatesContext("Illinois", "17"))
            States.Add("IN", New StatesContext("Indiana", "18"))
            States.Add("IA", New StatesContext("Iowa", "19"))
            States.Add("KS", New StatesContext("Kansas", "20"))
            States.Add("KY", New StatesContext("Kentucky", "21"))
            States.Add("LA", New StatesContext("Louisiana", "22"))
            States.Add("ME", New StatesContext("Maine", "23"))
            States.Add("MD", New StatesContext("Maryland", "24"))
            States.Add("MA", New StatesContext("Massachusetts", "25"))
            States.Add("MI", New StatesContext("Michigan", "26"))
            States.Add("MN", New StatesContext("Minnesota", "27"))
            States.Add("MS", New StatesContext("Mississippi", "28"))
            States.Add("MO", New StatesContext("Missouri", "29"))
            States.Add("MT", New StatesContext("Montana", "30"))
            States.Add("NE", New StatesContext("Nebraska", "31"))
            States.Add("NV", New StatesContext("Nevada", "32"))
            States.Add("NH", New StatesContext("New Hampshire", "33"))
            States.Add("NJ", New StatesContext("New Jersey", "34"))
            States.Add("NM", New StatesContext("New Mexico", "35"))
            States.Add("NY", New StatesContext("New York", "36"))
            States.Add("NC", New StatesContext("North Carolina", "37"))
            States.Add("ND", New StatesContext("North Dakota", "38"))
            States.Add("OH", New StatesContext("Ohio", "39"))
            States.Add("OK", New StatesContext("Oklahoma", "40"))
            States.Add("OR", New StatesContext("Oregon", "41"))
            States.Add("PA", New StatesContext("Pennsylvania", "42"))
            States.Add("RI", New StatesContext("Rhode Island", "44"))
            States.Add("SC", New StatesContext("South Carolina", "45"))
            States.Add("SD", New StatesContext("South Dakota", "46"))
            States.Add("TN", New StatesContext("Tennessee", "47"))
            States.Add("TX", New StatesContext("Texas", "48"))
            States.Add("UT", New StatesContext("Utah", "49"))
            States.Add("VT", New StatesContext("Vermont", "50"))
            States.Add("VA", New StatesContext("Virginia", "51"))
            States.Add("WA", New StatesContext("Washington", "53"))
            States.Add("WV", New StatesContext("West Virginia", "54"))
            States.Add("WI", New StatesContext("Wisconsin", "55"))
            States.Add("WY", New StatesContext("Wyoming", "56"))

        End Sub


        ''' <summary>
        ''' Maps a two-letter code to a country name and is read by ValidateCountryCode. Some keys
        ''' coincide with state abbreviations but belong to different entries.
        ''' </summary>
        Public Shared Countries As New Dictionary(Of String, String)
        Private Shared Sub PopulateCountries()
            Countries.Add("AF", "Afghanistan")
            Countries.Add("AL", "Albania")
            Countries.Add("AG", "Algeria")
            Countries.Add("AN", "Andorra")
            Countries.Add("AO", "Angola")
            Countries.Add("AV", "Anguilla")
            Countries.Add("AC", "Antigua and Barbuda")
            Countries.Add("AR", "Argentina")
            Countries.Add("AM", "Armenia")
            Countries.Add("AA", "Aruba")
            Countries.Add("AT", "Ashmore and Cartier Islands")
            Countries.Add("AS", "Australia")
            Countries.Add("AU", "Austria")
            Countries.Add("AJ", "Azerbaijan")
            Countries.Add("BF", "Bahamas, The")
            Countries.Add("BA", "Bahrain")
            Countries.Add("FQ", "Baker Island")
            Countries.Add("BG", "Bangladesh")
            Countries.Add("BB", "Barbados")
            Countries.Add("BS", "Bassas da India")
            Countries.Add("BO", "Belarus")
            Countries.Add("BE", "Belgium")
            Countries.Add("BH", "Belize")
            Countries.Add("BN", "Benin")
            Countries.Add("BD", "Bermuda")
            Countries.Add("BT", "Bhutan")
            Countries.Add("BL", "Bolivia")
            Countries.Add("BK", "Bosnia-Herzegovina")
            Countries.Add("BC", "Botswana")
            Countries.Add("BV", "Bouvet Island")
            Countries.Add("BR", "Brazil")
            Countries.Add("IO", "British Indian Ocean Territory")
            Countries.Add("BX", "Brunei")
            Countries.Add("BU", "Bulgaria")
            Countries.Add("UV", "Burkina Faso")
            Countries.Add("BM", "Burma")
            Countries.Add("BY", "Burundi")
            Countries.Add("CB", "Cambodia")
            Countries.Add("CM", "Cameroon")
            Countries.Add("CA", "Canada")
            Countries.Add("CV", "Cape Verde")
            Countries.Add("CJ", "Cayman Islands")
            Countries.Add("CT", "Central African Republic")
            Countries.Add("CD", "Chad")
            Countries.Add("CI", "Chile")
            Countries.Add("CH", "China, People?s Republic of")
            Countries.Add("KT", "Christmas Island (Indian Ocean)")
            Countries.Add("IP", "Clipperton Island")
            Countries.Add("CK", "Cocos (Keeling) Islands")
            Countries.Add("CO", "Colombia")
            Countries.Add("CN", "Comoros")
            Countries.Add("CG", "Congo (Democratic Republic of)")
            Countries.Add("CF", "Congo (Republic of)")
            Countries.Add("CW", "Cook Islands")
            Countries.Add("CR", "Coral Sea Islands Territory")
            Countries.Add("CS", "Costa Rica")
            Countries.Add("IV", "Cote d?ivoire (Ivory Coast)")
            Countries.Add("HR", "Croatia")
            Countries.Add("CU", "Cuba")
            Countries.Add("CY", "Cyprus")
            Countries.Add("EZ", "Czech Republic")
            Countries.Add("DA", "Denmark")
            Countries.Add("DJ", "Djibouti")
            Countries.Add("DO", "Dominica")
            Countries.Add("DR", "Dominican Republic")
            Countries.Add("TT", "East Timor")
            Countries.Add("EC", "Ecuador")
            Countries.Add("EG", "Egypt")
            Countries.Add("ES", "El Salvador")
            Countries.Add("EK", "Equatorial Guinea")
            Countries.Add("ER", "Eritrea")
            Countries.Add("EN", "Estonia")
            Countries.Add("ET", "Ethiopia")
            Countries.Add("EU", "Europa Island")
            Countries.Add("FK", "Falkland Islands (Islas Malvinas)")
            Countries.Add("FO", "Faroe Islands")
            Countries.Add("FJ", "Fiji")
            Countries.Add("FI", "Finland")
            Countries.Add("FR", "France")
            Countries.Add("FG", "French Guiana")
            Countries.Add("FP", "French Polynesia")
            Countries.Add("FS", "French Southern and Antarctic Lands")
            Countries.Add("GB", "Gabon")
            Countries.Add("GA", "Gambia, The")
            Countries.Add("GZ", "Gaza Strip")
            Countries.Add("GG", "Georgia")
            Countries.Add("GM", "Germany")
            Countries.Add("GH", "Ghana")
            Countries.Add("GI", "Gibraltar")
            Countries.Add("GO", "Glorioso Islands")
            Countries.Add("GR", "Greece")
            Countries.Add("GL", "Greenland")
            Countries.Add("GJ", "Grenada")
            Countries.Add("GP", "Guadeloupe")
            Countries.Add("GT", "Guatemala")
            Countries.Add("GK", "Guernsey")
            Countries.Add("GV", "Guinea")
            Countries.Add("PU", "Guinea-Bissau")
            Countries.Add("GY", "Guyana")
            Countries.Add("HA", "Haiti")
            Countries.Add("HM", "Heard Island and McDonald Island")
            Countries.Add("HO", "Honduras")
            Countries.Add("HK", "Hong Kong")
            Countries.Add("HQ", "Howland Island")
            Countries.Add("HU", "Hungary")
            Countries.Add("IC", "Iceland")
            Countries.Add("IN", "India")
            Countries.Add("ID", "Indonesia")
            Countries.Add("IR", "Iran")
            Countries.Add("IZ", "Iraq")
            Countries.Add("EI", "Ireland")
            Countries.Add("IS", "Israel")
            Countries.Add("IT", "Italy")
            Countries.Add("JM", "Jamaica")
            Countries.Add("JN", "Jan Mayan")
            Countries.Add("JA", "Japan")
            Countries.Add("DQ", "Jarvis Island")
            Countries.Add("JE", "Jersey")
            Countries.Add("JQ", "Johnston Atoll")
            Countries.Add("JO", "Jordan")
            Countries.Add("JU", "Juan de Nova Island")
            Countries.Add("KZ", "Kazakhstan")
            Countries.Add("KE", "Kenya")
            Countries.Add("KQ", "Kingman Reef")
            Countries.Add("KR", "Kiribati")
            Countries.Add("KN", "Korea, Democratic People?s Republic of (North)")
            Countries.Add("KS", "Korea, Republic of (South)")
            Countries.Add("KU", "Kuwait")
            Countries.Add("KG", "Kyrgyzstan")
            Countries.Add("LA", "Laos")
            Countries.Add("LG", "Latvia")
            Countries.Add("LE", "Lebanon")
            Countries.Add("LT", "Lesotho")
            Countries.Add("LI", "Liberia")
            Countries.Add("LY", "Libya")
            Countries.Add("LS", "Liechtenstein")
            Countries.Add("LH", "Lithuania")
            Countries.Add("LU", "Luxembourg")
            Countries.Add("MC", "Macau")
            Countries.Add("MK", "Macedonia")
            Countries.Add("MA", "Madagascar")
            Countries.Add("MI", "Malawi")
            Countries.Add("MY", "Malaysia")
            Countries.Add("MV", "Maldives")
            Countries.Add("ML", "Mali")
            Countries.Add("MT", "Malta")
            Countries.Add("IM", "Man, Isle of")
            Countries.Add("RM", "Marshall Islands")
            Countries.Add("MB", "Martinique")
            Countries.Add("MR", "Mauritania")
            Countries.Add("MP", "Mauritius")
            Countries.Add("MF", "Mayotte")
            Countries.Add("MX", "Mexico")
            Countries.Add("FM", "Micronesia, Federated States of")
            Countries.Add("MQ", "Midway Islands")
            Countries.Add("MD", "Moldova")
            Countries.Add("MN", "Monaco")
            Countries.Add("MG", "Mongolia")
            Countries.Add("MJ", "Montenegro")
            Countries.Add("MH", "Montserrat")
            Countries.Add("MO", "Morocco")
            Countries.Add("MZ", "Mozambique")
            Countries.Add("WA", "Nambia")
            Countries.Add("NR", "Nauru")
            Countries.Add("BQ", "Navassa Island")
            Countries.Add("NP", "Nepal")
            Countries.Add("NL", "Netherlands")
            Countries.Add("NT", "Netherlands Antilles")
            Countries.Add("NC", "New Caledonia")
            Countries.Add("NZ", "New Zealand")
            Countries.Add("NU", "Nicaragua")
            Countries.Add("NG", "Niger")
            Countries.Add("NI", "Nigeria")
            Countries.Add("NE", "Niue")
            Countries.Add("NM", "No Man's Land")
            Countries.Add("NF", "Norfolk Island")
            Countries.Add("NO", "Norway")
            Countries.Add("MU", "Oman")
            Countries.Add("PK", "Pakistan")
            Countries.Add("PS", "Palau")
            Countries.Add("LQ", "Palmyra Atoll")
            Countries.Add("PM", "Panama")
            Countries.Add("PP", "Papua New Guinea")
            Countries.Add("PF", "Paracel Islands")
            Countries.Add("PA", "Paraguay")
            Countries.Add("PE", "Peru")
            Countries.Add("RP", "Philippines")
            Countries.Add("PC", "Pitcairn Island")
            Countries.Add("PL", "Poland")
            Countries.Add("PO", "Portugal")
            Countries.Add("QA", "Qatar")
            Countries.Add("RE", "Reunion")
            Countries.Add("RO", "Romania")
            Countries.Add("RS", "Russia")
            Countries.Add("RW", "Rwanda")
            Countries.Add("SC", "St Kitts and Nevis")
            Countries.Add("SH", "St Helena")
            Countries.Add("ST", "St Lucia")
            Countries.Add("SB", "St Pierre and Miquelon")
            Countries.Add("VC", "St Vincent and the Grenadines")
            Countries.Add("WS", "Samoa")
            Countries.Add("SM", "San Marino")
            Countries.Add("TP", "Sao Tome and Principe")
            Countries.Add("SA", "Saudi Arabia")
            Countries.Add("SG", "Senegal")
            Countries.Add("RB", "Serbia")
            Countries.Add("SE", "Seychelles")
            Countries.Add("SL", "Sierra Leone")
            Countries.Add("SN", "Singapore")
            Countries.Add("LO", "Slovakia")
            Countries.Add("SI", "Slovenia")
            Countries.Add("BP", "Solomon Islands")
            Countries.Add("SO", "Somalia")
            Countries.Add("SF", "South Africa")
            Countries.Add("SX", "South Georgia and South Sandwich Islands")
            Countries.Add("SP", "Spain")
            Countries.Add("PG", "Spratly Islands")
            Countries.Add("CE", "Sri Lanka")
            Countries.Add("SU", "Sudan")
            Countries.Add("NS", "Suriname")
            Countries.Add("SV", "Svalbard")
            Countries.Add("WZ", "Swaziland")
            Countries.Add("SW", "Sweden")
            Countries.Add("SZ", "Switzerland")
            Countries.Add("SY", "Syria")
            Countries.Add("TW", "Taiwan")
            Countries.Add("TI", "Tajikistan")
            Countries.Add("TZ", "Tanzania, United Republic of")
            Countries.Add("TH", "Thailand")
            Countries.Add("TO", "Togo")
            Countries.Add("TL", "Tokelau")
            Countries.Add("TN", "Tonga")
            Countries.Add("TD", "Trinidad and Tobago")
            Countries.Add("TE", "Tromelin Island")
            Countries.Add("TS", "Tunisia")
            Countries.Add("TU", "Turkey")
            Countries.Add("TX", "Turkmenistan")
            Countries.Add("TK", "Turks and Caicos Islands")
            Countries.Add("TV", "Tuvalu")
            Countries.Add("UG", "Uganda")
            Countries.Add("UP", "Ukraine")
            Countries.Add("AE", "United Arab Emirates")
            Countries.Add("UK", "United Kingdom")
            Countries.Add("UY", "Uruguay")
            Countries.Add("UZ", "Uzbekistan")
            Countries.Add("NH", "Vanuatu")
            Countries.Add("VT", "Vatican City")
            Countries.Add("VE", "Venezuela")
            Countries.Add("VM", "Vietnam")
            Countries.Add("VI", "Virgin Islands (British)")
            Countries.Add("WQ", "Wake Island")
            Countries.Add("WF", "Wallis and Futuna")
            Countries.Add("WE", "West Bank")
            Countries.Add("WI", "Western Sahara")
            Countries.Add("YM", "Yemen")
            Countries.Add("ZA", "Zambia")
            Countries.Add("ZI", "Zimbabwe")

            ' Catch-all entry for a country not listed above.
            Countries.Add("OC", "Other Countries")
        End Sub

        ''' <summary>
        ''' Separate table of territory and military codes. Several keys, such as "AS", also appear
        ''' in Countries with different names, so merging the two tables with Add would throw on
        ''' those keys.
        ''' </summary>
        Public Shared USTerritories As New Dictionary(Of String, String)
        Private Shared Sub PopulateUSTerritories()
            USTerritories.Add("AS", "American Samoa")
            USTerritories.Add("GU", "Guam")
            USTerritories.Add("AP", "Alaska and the Pacific")
            USTerritories.Add("AE", "Canada, Europe, Africa and Middle(East)")
            USTerritories.Add("AA", "Central and South America")
            USTerritories.Add("MP", "Northern Mariana Islands")
            USTerritories.Add("PR", "Puerto Rico")
            USTerritories.Add("AC", "Contingency Operations")
            USTerritories.Add("VI", "Virgin Islands")
        End Sub

    End Class

#End Region
End Class

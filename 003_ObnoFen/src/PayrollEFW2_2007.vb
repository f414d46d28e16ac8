''' <summary>
''' Builds and checks an electronic wage-report file made of 512-character records, each identified
''' by a two-letter code. FormBuilder.AddRecord accepts records one at a time. It refuses any record
''' whose code may not follow the previous one, appends accepted records to the inherited m_records
''' list, and passes them to Add_Record on running total objects: RW records go to the current RT,
''' RO records to the current RU, and RT records to the current RF. Accepting an RT or RU swaps in a
''' fresh accumulator, so totals read through GetCurrentRT or GetCurrentRU must be taken before that
''' record is added. The nested Records classes each declare field widths in their constructor,
''' preset the identifier and filler fields, and add field checks in ValidateSpecial, while
''' ValidateBeforeExport confirms the finished sequence.
''' </summary>
Friend Class PayrollEFW2_2007
    Inherits PayrollEFW2

    ''' <summary>
    ''' Two values alone decide which record code may come next: the code of the last accepted
    ''' record in m_currentEmpCode, and the pending-RO flag. A fresh builder starts at None, and
    ''' every ordering check except RA's rejects None, so the first record added must be RA.
    ''' </summary>
    Public Class FormBuilder
        Inherits FormBuilderBase

        ''' <summary>
        ''' Set when an RO is accepted and cleared only when an RU is accepted. While it is True, RV
        ''' and RF records are refused and export fails; while it is False, an RU is refused.
        ''' Example: RW, RO, RT leaves it True, so the next record must be RU before RV or RF can
        ''' follow.
        ''' </summary>
        Private isOptionalRecordUsed As Boolean = False
        ''' <summary>
        ''' Member names must match the record codes exactly, because AddRecord converts each
        ''' accepted code with Enum.Parse. The declared order also matters: the range checks treat
        ''' RW through RS (values 3 to 5) as employee detail and RT through RV (6 to 8) as employer
        ''' totals, so inserting or reordering members changes which sequences are accepted.
        ''' </summary>
        Private Enum EmpCodes As SByte
            ''' <summary>
            ''' Starting value before any record; only the RA check ignores the previous code, so
            ''' None admits nothing else.
            ''' </summary>
            None
            RA
            RE
            RW
            RO
            RS
            RT
            RU
            RV
            RF
        End Enum

        ''' <summary>
        ''' Code of the most recently accepted record; it is None only until the first RA is taken.
        ''' </summary>
        Private m_currentEmpCode As EmpCodes = EmpCodes.None
        ''' <summary>
        ''' Running total for the employer in progress: each accepted RW raises its
        ''' NumberOfRWRecords and is passed to its Add_Record. It is replaced by a new RT as soon as
        ''' an RT record is accepted, so its totals must be read before that.
        ''' </summary>
        Private m_currentRT As New Records.RT
        ''' <summary>
        ''' Receives each accepted RO record; replaced by a new RU once an RU record is accepted.
        ''' </summary>
        Private m_currentRU As New Records.RU
        ''' <summary>
        ''' Receives every accepted RT across all employers; recreated when the RA is accepted, so
        ''' it covers exactly one submission.
        ''' </summary>
        Private m_currentRF As New Records.RF
        ''' <summary>
        ''' Compares the incoming code with the previous code and returns WrongOrder, with
        ''' ErrorDescription set, when the order is not allowed. Otherwise it appends the record,
        ''' updates the running totals and moves m_currentEmpCode forward. Every rejection returns
        ''' before any field changes, so the caller may correct the record and try again. An
        ''' accepted sequence is RA, RE, RW, RO, RW, RT, RU, RV, RF; a file with several employers
        ''' repeats the RE to RV part.
        ''' </summary>
        Public Overrides Function AddRecord(ByVal Record As IEFW2Record) As PayrollEFW2.ReturnCodes
            Select Case Record.RecordCode
                Case "RA"
                    ' This is the only check that looks at the list size rather than the previous
                    ' code: an RA is accepted only into an empty list, so a file holds exactly one
                    ' RA, at the front.
                    If m_records.Count <> 0 Then
                        ErrorDescription = "RA must be first record in the EFW2"
                        Return ReturnCodes.WrongOrder
                    End If
                    ' Starts a new final-record accumulator for this submission; the RT records
                    ' accepted later are passed to it.
                    m_currentRF = New Records.RF
                Case "RF"
                    ' An RO without its RU blocks the final record, even when the previous code
                    ' would otherwise be acceptable.
                    If isOptionalRecordUsed Then
                        ErrorDescription = "RU recored is required because at least one RO record was added"
                        Return ReturnCodes.WrongOrder
                    End If
                    ' RF may only close an employer's totals, so it must come right after RT, RU
                    ' or RV. After an RF, every case in this method requires a different previous
                    ' code, so no further record is accepted.
                    Select Case m_currentEmpCode
                        Case EmpCodes.RT, EmpCodes.RU, EmpCodes.RV 'nothing to do
                        Case Else
                            ErrorDescription = "RF code must follow RT (or RU, RV related to it) and must be the last record in the EFW2"
                            Return ReturnCodes.WrongOrder
                    End Select
                Case "RE"
                    ' Starts an employer block either right after RA or after the previous
                    ' employer's totals; the range test relies on RT, RU and RV being consecutive
                    ' in EmpCodes. Example: after RU (7) the test 6 <= 7 <= 8 passes; after RW (3)
                    ' it fails.
                    If Not m_currentEmpCode = EmpCodes.RA AndAlso _
                        Not (m_currentEmpCode >= EmpCodes.RT AndAlso m_currentEmpCode <= EmpCodes.RV) Then
                        ErrorDescription = "RE code must follow RA, RT, RU or RV"
                        Return ReturnCodes.WrongOrder
                    End If
                Case "RW"
                    ' RW must follow the employer header or the previous employee's RW or RO. An
                    ' RS is not in this list: after an RS, the only code this method accepts is
                    ' RT.
                    Select Case m_currentEmpCode
                        Case EmpCodes.RE, EmpCodes.RO, EmpCodes.RW
                            Dim rwRecord As Records.RW = CType(Record, Records.RW)
                            ' Each accepted RW adds one to this field through the record's default
                            ' indexer, so three RW records since the last RT raise it by three.
                            m_currentRT(Records.RT.Fields.NumberOfRWRecords) += 1
                        Case Else
                            ErrorDescription = "RW code must follow RE, RO or RW"
                            Return ReturnCodes.WrongOrder
                    End Select
                    ' Hands the wage record to the running RT, typed by the RW field enum. This
                    ' runs only for accepted RW records, because the rejection branch returns
                    ' first.
                    m_currentRT.Add_Record(Of Records.RW.Fields)(Record)
                Case "RO"
                    ' An RO is accepted only directly after an RW, so each employee can have at
                    ' most one RO, and it belongs to the RW just before it.
                    If m_currentEmpCode <> EmpCodes.RW Then
                        ErrorDescription = "If applicable, RO follows related RW"
                        Return ReturnCodes.WrongOrder
                    End If
                    ' Marks that the current employer now owes an RU record.
                    isOptionalRecordUsed = True
                    ' Passes the optional wage record to the running RU, typed by the RO field
                    ' enum.
                    m_currentRU.Add_Record(Of Records.RO.Fields)(Record)
                Case "RS"
                    ' RS attaches to the employee just added, after either that employee's RW or
                    ' its RO. Unlike RW and RO, it is not passed to any running total.
                    If Not m_currentEmpCode = EmpCodes.RW And Not m_currentEmpCode = EmpCodes.RO Then
                        ErrorDescription = "If applicable, RS follows related RW or RO"
                        Return ReturnCodes.WrongOrder
                    End If
                Case "RT"
                    ' Relies on RW, RO and RS occupying values 3 to 5: an RT is accepted only when
                    ' the previous record was employee detail, so an employer header with no RW
                    ' cannot be closed. Example: after RE (2), the test 2 < 3 rejects it.
                    If m_currentEmpCode < EmpCodes.RW OrElse m_currentEmpCode > EmpCodes.RS Then
                        ErrorDescription = "RT code could be generated for RE with at least one RW (or RO, RS related to it)"
                        Return ReturnCodes.WrongOrder
                    End If
                    ' Adds the employer total to the running RF before m_currentRT is replaced
                    ' further down.
                    m_currentRF.Add_Record(Of Records.RT.Fields)(Record)
                Case "RU"
                    ' An RU is accepted only while an RO is still pending, so employers without RO
                    ' records go straight from RT to RV, RE or RF.
                    If Not isOptionalRecordUsed Then
                        ErrorDescription = "RU used only if RO records were prepared"
                        Return ReturnCodes.WrongOrder
                    End If
                    ' The RU must immediately follow the RT it accompanies.
                    If m_currentEmpCode <> EmpCodes.RT Then
                        ErrorDescription = "RU always follows RT"
                        Return ReturnCodes.WrongOrder
                    End If
                    ' Clears the pending-RO flag, so RV, RF and export are allowed again.
                    isOptionalRecordUsed = False
                Case "RV"
                    ' Keeps an RV from coming between an RT and the RU it owes.
                    If isOptionalRecordUsed Then
                        ErrorDescription = "RU recored is required because at least one RO record was added. RV record cannot precede RU"
                        Return ReturnCodes.WrongOrder
                    End If
                    ' RV comes after the employer's RT, or after its RU when RO records were
                    ' present.
                    If Not m_currentEmpCode = EmpCodes.RT And Not m_currentEmpCode = EmpCodes.RU Then
                        ErrorDescription = "RV must follow RT or RU related to it"
                        Return ReturnCodes.WrongOrder
                    End If
            End Select
            ' Reached only once the case for the code has passed. Codes not named in the Select
            ' Case above arrive here without an ordering check.
            m_records.Add(Record)

            ' Enum.Parse matches member names case-sensitively and returns an Object, which is
            ' converted implicitly to EmpCodes. The result becomes the previous code for the next
            ' call.
            m_currentEmpCode = [Enum].Parse(GetType(EmpCodes), Record.RecordCode)
            ' After an RT or RU is accepted, the working accumulator is replaced. The next
            ' employer's RW or RO records then start from a fresh object, while a reference
            ' obtained earlier from GetCurrentRT or GetCurrentRU keeps its totals.
            Select Case Record.RecordCode
                Case "RT"
                    m_currentRT = New Records.RT
                Case "RU"
                    m_currentRU = New Records.RU
            End Select

            Return ReturnCodes.Ok

        End Function

        ''' <summary>
        ''' Checks the finished list as a whole, after AddRecord has enforced the order record by
        ''' record. Example: RA, RE, RW, RT, RF passes every test; the same list without RF fails
        ''' the last-record test; RA, RE, RW stops at the size test.
        ''' </summary>
        Protected Overrides ReadOnly Property ValidateBeforeExport() As ReturnCodes
            Get
                ' A list of fewer than four records cannot form a complete file, and it is
                ' reported as empty.
                If m_records.Count < 4 Then
                    ErrorDescription = "Unable to export empty form."
                    Return ReturnCodes.Err
                End If

                ' Ordering starts with RA, and export also needs it at the front of the list.
                If m_records(0).RecordCode <> "RA" Then
                    ErrorDescription = "RA record is required"
                    Return ReturnCodes.Err
                End If

                ' The list must be closed by RF.
                If m_records(m_records.Count - 1).RecordCode <> "RF" Then
                    ErrorDescription = "RF record is required"
                    Return ReturnCodes.Err
                End If
                ' Also requires the builder's own state to have reached RF, which matches the last
                ' list entry when every record came through AddRecord.
                If m_currentEmpCode <> EmpCodes.RF Then
                    ErrorDescription = "RF record is required as the last record in the EFW2"
                    Return ReturnCodes.Err
                End If
                ' Fails export while an RO is still waiting for its RU total.
                If isOptionalRecordUsed = True Then
                    ErrorDescription = "RO record was used, total record RU required"
                    Return ReturnCodes.Err
                End If
                Return ReturnCodes.Ok
            End Get
        End Property

        ''' <summary>
        ''' RT is a class, so this returns the live accumulator itself; changes made through it
        ''' change the running totals.
        ''' </summary>
        Public ReadOnly Property GetCurrentRT() As Records.RT
            Get
                Return m_currentRT
            End Get
        End Property
        ''' <summary>
        ''' Returns the live RU accumulator that receives RO records.
        ''' </summary>
        Public ReadOnly Property GetCurrentRU() As Records.RU
            Get
                Return m_currentRU
            End Get
        End Property
        ''' <summary>
        ''' Returns the live RF accumulator that receives RT records since the RA.
        ''' </summary>
        Public ReadOnly Property GetCurrentRF() As Records.RF
            Get
                Return m_currentRF
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Holds one class per record code. Each inherits RecordTemplate with its own Fields enum, so
    ''' field access is typed to that record.
    ''' </summary>
    Public Class Records
        ''' <summary>
        ''' Submitter record: the constructor lists 40 fields whose widths add up to 512 and presets
        ''' the identifier and filler fields. ValidateSpecial adds value checks for codes, and for
        ''' fields that depend on other fields.
        ''' </summary>
        <ComponentModel.Description("Submitter Record (Required)")> Public Class RA
            Inherits RecordTemplate(Of Fields)
            ''' <summary>
            ''' Declared in the same order as the descriptions added in the constructor; keep the
            ''' two in step when a field is inserted.
            ''' </summary>
            Public Enum Fields As Short
                RecordIdentifier
                EIN
                PIN
                SoftwareVendorCode
                Blanks0
                ResubIndicator
                ResubWFID
                SoftwareCode
                CompanyName
                LocationAddress
                DeliveryAddress
                City
                StateAbbreviation
                ZIPCode
                ZIPCodeExtension
                Blanks1
                ForeignState
                ForeignPostalCode
                CountryCode
                SubmitterName
                SubmitterLocationAddress
                SubmitterDeliveryAddress
                SubmitterCity
                SubmitterStateAbbreviation
                SubmitterZIPCode
                SubmitterZIPCodeExtension
                Blanks2
                SubmitterForeignState
                SubmitterForeignPostalCode
                SubmitterCountryCode
                ContactName
                ContactPhoneNumber
                ContactPhoneExtension
                Blanks3
                ContactEMail
                Blanks4
                ContactFax
                PreferredMethodOfProblemNotificationCode
                PreparerCode
                Blanks5
            End Enum

            ''' <summary>
            ''' The running width is 37 through SoftwareCode, 216 after the company address block,
            ''' 395 after the submitter block, and 512 after the contact block. A new field needs
            ''' room taken from a Blanks field.
            ''' </summary>
            Public Sub New()
                MyBase.New()

                'define record rules here
                Me.m_RecordDescriptions.Add(Fields.RecordIdentifier, New RecordDescription(2, False, False, True))
                Me.m_RecordDescriptions.Add(Fields.EIN, New RecordDescription(9, True, True))
                Me.m_RecordDescriptions.Add(Fields.PIN, New RecordDescription(8))
                Me.m_RecordDescriptions.Add(Fields.SoftwareVendorCode, New RecordDescription(4, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks0, New RecordDescription(5, True, False, True))
                Me.m_RecordDescriptions.Add(Fields.ResubIndicator, New RecordDescription(1, True, True))
                Me.m_RecordDescriptions.Add(Fields.ResubWFID, New RecordDescription(6, , True))
                Me.m_RecordDescriptions.Add(Fields.SoftwareCode, New RecordDescription(2, True, True))
                Me.m_RecordDescriptions.Add(Fields.CompanyName, New RecordDescription(57))
                Me.m_RecordDescriptions.Add(Fields.LocationAddress, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.DeliveryAddress, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.City, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.StateAbbreviation, New RecordDescription(2, , True))
                Me.m_RecordDescriptions.Add(Fields.ZIPCode, New RecordDescription(5, True))
                Me.m_RecordDescriptions.Add(Fields.ZIPCodeExtension, New RecordDescription(4, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks1, New RecordDescription(5, True, False, True))
                Me.m_RecordDescriptions.Add(Fields.ForeignState, New RecordDescription(23))
                Me.m_RecordDescriptions.Add(Fields.ForeignPostalCode, New RecordDescription(15))
                Me.m_RecordDescriptions.Add(Fields.CountryCode, New RecordDescription(2, , True))

                ' The submitter block repeats the company address layout with the same widths: 57,
                ' 22, 22, 22, 2, 5, 4, 5, 23, 15, 2.
                Me.m_RecordDescriptions.Add(Fields.SubmitterName, New RecordDescription(57))
                Me.m_RecordDescriptions.Add(Fields.SubmitterLocationAddress, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.SubmitterDeliveryAddress, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.SubmitterCity, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.SubmitterStateAbbreviation, New RecordDescription(2, , True))
                Me.m_RecordDescriptions.Add(Fields.SubmitterZIPCode, New RecordDescription(5, True))
                Me.m_RecordDescriptions.Add(Fields.SubmitterZIPCodeExtension, New RecordDescription(4, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks2, New RecordDescription(5, True, False, True))
                Me.m_RecordDescriptions.Add(Fields.SubmitterForeignState, New RecordDescription(23))
                Me.m_RecordDescriptions.Add(Fields.SubmitterForeignPostalCode, New RecordDescription(15))
                Me.m_RecordDescriptions.Add(Fields.SubmitterCountryCode, New RecordDescription(2, , True))

                ' The contact block runs from 395 to 512, with ContactEMail as its widest field at
                ' 40 characters.
                Me.m_RecordDescriptions.Add(Fields.ContactName, New RecordDescription(27))
                Me.m_RecordDescriptions.Add(Fields.ContactPhoneNumber, New RecordDescription(15, True))
                Me.m_RecordDescriptions.Add(Fields.ContactPhoneExtension, New RecordDescription(5, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks3, New RecordDescription(3, True, False, True))
                Me.m_RecordDescriptions.Add(Fields.ContactEMail, New RecordDescription(40, , , , , True))
                Me.m_RecordDescriptions.Add(Fields.Blanks4, New RecordDescription(3, True, False, True))
                Me.m_RecordDescriptions.Add(Fields.ContactFax, New RecordDescription(10, True))
                Me.m_RecordDescriptions.Add(Fields.PreferredMethodOfProblemNotificationCode, New RecordDescription(1, True, True))
                Me.m_RecordDescriptions.Add(Fields.PreparerCode, New RecordDescription(1, False, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks5, New RecordDescription(12, True, False, True))


                ' Presets the identifier that RecordCode returns and that AddRecord dispatches on,
                ' and sets every filler field to an empty string.
                SetValue(Fields.RecordIdentifier, "RA")
                SetValue(Fields.Blanks0, "")
                SetValue(Fields.Blanks1, "")
                SetValue(Fields.Blanks2, "")
                SetValue(Fields.Blanks3, "")
                SetValue(Fields.Blanks4, "")
                SetValue(Fields.Blanks5, "")


                ' The total passed here matches the sum of the widths declared above.
                ValidateTotalLengthOfRecord(512, True)
            End Sub

            ''' <summary>
            ''' Returns True unless the field has a rule below; on failure it sets ErrorDescription
            ''' and returns False. Fields without a case pass unchanged.
            ''' </summary>
            Protected Overrides Function ValidateSpecial(ByVal Field As Fields, ByVal Value As String) As Boolean
                Dim ret As Boolean = True
                Select Case Field
                    Case Fields.EIN
                        ' The EIN rules live in Validators.ValidateEIN.
                        If Not Validators.ValidateEIN(Value) Then
                            ret = False
                            ErrorDescription = "EIN is not in acceptable range"
                        End If

                    Case Fields.ResubIndicator
                        ' Only the exact strings "0" and "1" pass; a blank or space-padded value
                        ' fails.
                        If Value <> "0" And Value <> "1" Then
                            ret = False
                            ErrorDescription = "ResubIndicator must be 0 or 1"
                        End If

                    Case Fields.ResubWFID
                        ' Reads the ResubIndicator value already stored, so a blank ResubWFID is
                        ' rejected only when that indicator is "1" at the time of the check. Which
                        ' field is assigned first changes the outcome.
                        If Value.Trim.Length = 0 AndAlso GetValue(Fields.ResubIndicator) = "1" Then
                            ret = False
                            ErrorDescription = "If resubmitted WFID from SSA notice is required"
                        End If

                    Case Fields.SoftwareVendorCode 'should be 98 or 99
                        If Value <> "98" And Value <> "99" Then
                            ret = False
                            ErrorDescription = "SoftwareVendorCode must be 98 or 99"
                        End If
                    Case Fields.PreferredMethodOfProblemNotificationCode
                        ' Each accepted value needs supporting fields already filled: 1 needs a
                        ' non-blank ContactEMail, and 2 needs DeliveryAddress, City,
                        ' StateAbbreviation and ZIPCode all non-blank after trimming.
                        If Value = "1" Then ' contact by e-mail
                            If GetValue(Fields.ContactEMail).Trim().Length = 0 Then
                                ret = False
                                ErrorDescription = "Chosen PreferredMethodOfProblemNotificationCode requires ContactEMail to be filled out."
                            End If
                        ElseIf Value = "2" Then 'contact by usps addres
                            ' Any one blank part fails the check; Or evaluates all four lookups
                            ' before deciding.
                            If GetValue(Fields.DeliveryAddress).Trim().Length = 0 Or _
                                GetValue(Fields.City).Trim.Length() = 0 Or _
                                GetValue(Fields.StateAbbreviation).Trim.Length() = 0 Or _
                                GetValue(Fields.ZIPCode).Trim.Length = 0 Then
                                'this is not exactly usps address but in most cases should suspend santiy check
                                ret = False
                                ErrorDescription = "Chosen PreferredMethodOfProblemNotificationCode requires complete address to be specified."
                            End If
                        Else ' report indicator is not 1 and is not 2, throw error
                            ' A blank or any other value is rejected, so this field must be
                            ' exactly 1 or 2.
                            ret = False
                            ErrorDescription = "PreferredMethodOfProblemNotificationCode must be 1 for e-mail or 2 for us postal service"
                        End If
                    Case Fields.PreparerCode
                        'allowed cases: A – Accounting Firm, L – Self – Prepared, S – Service Bureau, P – Parent Company, O - Other
                        Select Case Value
                            ' A blank value falls to Case Else, so PreparerCode must always hold
                            ' one of the five letters.
                            Case "A", "L", "S", "P", "O"
                                'this is ok, do nothing
                            Case Else
                                ret = False
                                ErrorDescription = "Allowed Preparer Codes ase: A (Accounting Firm), L(Self - Prepared), S (Service Bureau), P (Parent Company), O (Other)"
                        End Select

                    Case Fields.ContactPhoneNumber
                        If Not Validators.ValidateStateAbbreviation(Value) Then
                            ret = False
                            ErrorDescription = "Invalid StateAbbreviation"
                        End If

                End Select

                Return ret
            End Function

            ''' <summary>
            ''' Returns the identifier preset in the constructor, which AddRecord uses to choose its
            ''' ordering rule.
            ''' </summary>
            Public Overrides ReadOnly Property RecordCode() As String
                Get
                    Return GetValue(Fields.RecordIdentifier)
                End Get
            End Property

        End Class
        ''' <summary>
        ''' Employer record that opens each employer block: 23 fields whose widths add up to 512.
        ''' ValidateSpecial checks the agent, employment, jurisdiction and sick-pay codes, and hands
        ''' the EIN, state and country checks to Validators.
        ''' </summary>
        <ComponentModel.Description("Employer Record (Required)")> Public Class RE
            Inherits RecordTemplate(Of Fields)
            Public Enum Fields As Short
                RecordIdentifier
                TaxYear
                AgentIndicatorCode
                EIN
                AgentForEIN
                TerminatingBusinessIndicator
                EstablishmentNumber
                OtherEIN

                EmployerName
                LocationAddress
                DeliveryAddress
                City
                StateAbbreviation
                ZIPCode
                ZIPCodeExtension
                Blanks0
                ForeignState
                ForeignPostalCode
                CountryCode
                EmploymentCode
                TaxJurisdictionCode
                ThirdPartySickPayIndicator
                Blanks1
            End Enum
            ''' <summary>
            ''' The running width is 39 after OtherEIN, 218 after CountryCode, and 221 after the
            ''' three one-character codes; the 291-character filler then brings the record to 512.
            ''' </summary>
            Public Sub New()
                MyBase.New()

                'define record rules here
                Me.m_RecordDescriptions.Add(Fields.RecordIdentifier, New RecordDescription(2, False, False, True))
                Me.m_RecordDescriptions.Add(Fields.TaxYear, New RecordDescription(4, True))
                Me.m_RecordDescriptions.Add(Fields.AgentIndicatorCode, New RecordDescription(1, True, True))
                Me.m_RecordDescriptions.Add(Fields.EIN, New RecordDescription(9, True, True))
                Me.m_RecordDescriptions.Add(Fields.AgentForEIN, New RecordDescription(9, True, True))
                Me.m_RecordDescriptions.Add(Fields.TerminatingBusinessIndicator, New RecordDescription(1, True, True))
                Me.m_RecordDescriptions.Add(Fields.EstablishmentNumber, New RecordDescription(4))
                Me.m_RecordDescriptions.Add(Fields.OtherEIN, New RecordDescription(9, True, True))

                Me.m_RecordDescriptions.Add(Fields.EmployerName, New RecordDescription(57))
                Me.m_RecordDescriptions.Add(Fields.LocationAddress, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.DeliveryAddress, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.City, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.StateAbbreviation, New RecordDescription(2, , True))
                Me.m_RecordDescriptions.Add(Fields.ZIPCode, New RecordDescription(5, True))
                Me.m_RecordDescriptions.Add(Fields.ZIPCodeExtension, New RecordDescription(4, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks0, New RecordDescription(5, True, False, True))
                Me.m_RecordDescriptions.Add(Fields.ForeignState, New RecordDescription(23))
                Me.m_RecordDescriptions.Add(Fields.ForeignPostalCode, New RecordDescription(15))
                Me.m_RecordDescriptions.Add(Fields.CountryCode, New RecordDescription(2, , True))

                Me.m_RecordDescriptions.Add(Fields.EmploymentCode, New RecordDescription(1, , True))
                Me.m_RecordDescriptions.Add(Fields.TaxJurisdictionCode, New RecordDescription(1, , True))
                Me.m_RecordDescriptions.Add(Fields.ThirdPartySickPayIndicator, New RecordDescription(1, True, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks1, New RecordDescription(291, True, False, True))

                ' Presets the identifier AddRecord dispatches on and empties both fillers.
                SetValue(Fields.RecordIdentifier, "RE")
                SetValue(Fields.Blanks0, "")
                SetValue(Fields.Blanks1, "")


                ' The widths above total 2 + ... + 291 = 512, the value passed here.
                ValidateTotalLengthOfRecord(512, True)
            End Sub

            ''' <summary>
            ''' Fields without a case pass with True; each rule that fails sets ErrorDescription.
            ''' </summary>
            Protected Overrides Function ValidateSpecial(ByVal Field As Fields, ByVal Value As String) As Boolean
                Dim ret As Boolean = True
                Select Case Field
                    ' A blank value is rejected, as is any value other than 1, 2 or 3.
                    Case Fields.AgentIndicatorCode
                        If Value <> "1" And Value <> "2" And Value <> "3" Then
                            ret = False
                            ErrorDescription = "AgentIndicatorCode must be 1, 2 or 3"
                        End If

                    Case Fields.AgentForEIN 'including some agent stuff. only greater than or equal to $500 million
                        ' Reads the stored AgentIndicatorCode, so a blank AgentForEIN is rejected
                        ' only when that code is already "1"; with 2 or 3, a blank passes.
                        If Value.Trim.Length = 0 AndAlso GetValue(Fields.AgentIndicatorCode) = "1" Then
                            ret = False
                            ErrorDescription = "AgentIndicatorCode is 1, you must specify AgentForEIN"
                        End If
                    Case Fields.EmploymentCode
                        ' Each listed letter has an empty branch that leaves ret True; any other
                        ' value, including blank, reaches Case Else.
                        Select Case Value
                            Case "A" 'Standard agriculture – required federal income tax withholding
                            Case "F" ' Farm
                            Case "H" ' Household
                            Case "M" 'Medicare government employment – only required for Medicare tax purposes
                            Case "Q" 'Military – required for federal income tax withholding and Social Security and Medicare wages and tips purposes
                            Case "R" ' Railroad
                            Case "X"
                            Case Else
                                ret = False
                                ErrorDescription = "Incorrect EmploymentCode"
                        End Select

                    Case Fields.TaxJurisdictionCode
                        ' A blank or all-space value skips the check. A non-blank value must be
                        ' one of the five letters. Example: "" passes, "P" passes, "X" fails.
                        If Value.Trim.Length > 0 Then
                            Select Case Value
                                Case "V" 'Virgin Islands
                                Case "G" 'Guam
                                Case "S" 'American Samoa
                                Case "N" 'Northern Mariana Islands
                                Case "P" 'Puerto Rico
                                Case Else
                                    ret = False
                                    ErrorDescription = "Incorrect TaxJurisdictionCode"
                            End Select
                        End If

                    Case Fields.ThirdPartySickPayIndicator
                        If Value <> "0" And Value <> "1" Then
                            ret = False
                            ' Builds the message from the enum name, giving
                            ' "ThirdPartySickPayIndicator must be 0 or 1".
                            ErrorDescription = [Enum].GetName(GetType(Fields), Field) & " must be 0 or 1"
                        End If

                    Case Fields.OtherEIN
                        ' OtherEIN uses the same Validators.ValidateEIN rule as the submitter
                        ' record's EIN.
                        If Not Validators.ValidateEIN(Value) Then
                            ret = False
                            ErrorDescription = "EIN is not in acceptable range"
                        End If

                    Case Fields.StateAbbreviation
                        ' State codes are checked by Validators.ValidateStateAbbreviation.
                        If Not Validators.ValidateStateAbbreviation(Value) Then
                            ret = False
                            ErrorDescription = "Invalid StateAbbreviation"
                        End If

                    Case Fields.CountryCode
                        ' Country codes are checked by Validators.ValidateCountryCode.
                        If Not Validators.ValidateCountryCode(Value) Then
                            ret = False
                            ErrorDescription = "Invalid CountryCode"
                        End If

                End Select
                Return ret
            End Function
            ''' <summary>
            ''' Returns the "RE" preset in the constructor, which AddRecord uses to start an
            ''' employer block.
            ''' </summary>
            Public Overrides ReadOnly Property RecordCode() As String
                Get
                    Return GetValue(Fields.RecordIdentifier)
                End Get
            End Property


        End Class
        ''' <summary>
        ''' Wage record for one employee: 47 fields, 25 of them 11 characters wide, with widths
        ''' adding up to 512. Each one accepted by the builder raises the running RT's
        ''' NumberOfRWRecords.
        ''' </summary>
        <ComponentModel.Description("Employee Wage Record (Required)")> Public Class RW
            Inherits RecordTemplate(Of Fields)
            Public Enum Fields As Short
                RecordIdentifier
                SocialSecurityNumber
                EmployeeFirstName
                EmployeeMiddleName
                EmployeeLastName
                Suffix
                LocationAddress
                DeliveryAddress
                City
                StateAbbreviation
                ZIPCode
                ZIPCodeExtension
                Blanks0
                ForeignState
                ForeignPostalCode
                CountryCode

                WagesTipsOtherCompensation
                FederalIncomeTaxWithheld
                SocialSecurityWages
                SocialSecurityTaxWithheld
                MedicareWagesTips
                MedicareTaxWithheld

                SocialSecurityTips
                AdvanceEarnedIncomeCredit
                DependentCareBenefits
                DeferredCompensationContributionsTo401k
                DeferredCompensationContributionsTo403b
                DeferredCompensationContributionsTo408k6

                DeferredCompensationContributionsTo457b
                DeferredCompensationContributionsTo501c18D
                MilitaryEmployeeBasicQuartersSubsistenceCombatPay
                NonqualifiedPlan457DistributionsContribution
                EmployerContributionsToHealthSavingsAccount
                NonqualifiedPlanNot457DistributionsContributions

                NontaxableCombatPay
                Blanks1
                EmployerCostPremiumsGroupTermLifeInsuranceOver50000
                IncomeFromExerciseNonstatutoryStockOptions
                DeferralsUnder409ANonqualifiedDeferredCompensationPlan
                DesignatedRothContributions401k

                DesignatedRothContributions403bSalaryReductionAgreeement
                Blanks2
                StatutoryEmployeeIndicator
                Blanks3
                RetirementPlanIndicator
                ThirdPartySickPayIndicator
                Blanks4
            End Enum
            ''' <summary>
            ''' The running width is 65 through Suffix, 187 after the address block, and 462 after
            ''' the 25 eleven-character fields (Blanks1 included); the indicators and their fillers
            ''' then bring it to 512.
            ''' </summary>
            Public Sub New()
                MyBase.New()

                'define record rules here
                Me.m_RecordDescriptions.Add(Fields.RecordIdentifier, New RecordDescription(2, False, False, True))
                Me.m_RecordDescriptions.Add(Fields.SocialSecurityNumber, New RecordDescription(9, True, True))
                Me.m_RecordDescriptions.Add(Fields.EmployeeFirstName, New RecordDescription(15))
                Me.m_RecordDescriptions.Add(Fields.EmployeeMiddleName, New RecordDescription(15))
                Me.m_RecordDescriptions.Add(Fields.EmployeeLastName, New RecordDescription(20))
                Me.m_RecordDescriptions.Add(Fields.Suffix, New RecordDescription(4))
                Me.m_RecordDescriptions.Add(Fields.LocationAddress, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.DeliveryAddress, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.City, New RecordDescription(22))
                Me.m_RecordDescriptions.Add(Fields.StateAbbreviation, New RecordDescription(2, , True))
                Me.m_RecordDescriptions.Add(Fields.ZIPCode, New RecordDescription(5, True))
                Me.m_RecordDescriptions.Add(Fields.ZIPCodeExtension, New RecordDescription(4, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks0, New RecordDescription(5, True, False, True))
                Me.m_RecordDescriptions.Add(Fields.ForeignState, New RecordDescription(23))
                Me.m_RecordDescriptions.Add(Fields.ForeignPostalCode, New RecordDescription(15))
                Me.m_RecordDescriptions.Add(Fields.CountryCode, New RecordDescription(2, , True))

                ' The amount fields share one pattern of width 11 and the same optional arguments,
                ' differing from the filler pattern only in argument position.
                Me.m_RecordDescriptions.Add(Fields.WagesTipsOtherCompensation, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.FederalIncomeTaxWithheld, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.SocialSecurityWages, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.SocialSecurityTaxWithheld, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.MedicareWagesTips, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.MedicareTaxWithheld, New RecordDescription(11, True, , , True))

                Me.m_RecordDescriptions.Add(Fields.SocialSecurityTips, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.AdvanceEarnedIncomeCredit, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DependentCareBenefits, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DeferredCompensationContributionsTo401k, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DeferredCompensationContributionsTo403b, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DeferredCompensationContributionsTo408k6, New RecordDescription(11, True, , , True))

                Me.m_RecordDescriptions.Add(Fields.DeferredCompensationContributionsTo457b, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DeferredCompensationContributionsTo501c18D, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.MilitaryEmployeeBasicQuartersSubsistenceCombatPay, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.NonqualifiedPlan457DistributionsContribution, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.EmployerContributionsToHealthSavingsAccount, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.NonqualifiedPlanNot457DistributionsContributions, New RecordDescription(11, True, , , True))

                Me.m_RecordDescriptions.Add(Fields.NontaxableCombatPay, New RecordDescription(11, True, , , True))
                ' Filler placed among the amounts with the same 11-character width.
                Me.m_RecordDescriptions.Add(Fields.Blanks1, New RecordDescription(11, True, , True))
                Me.m_RecordDescriptions.Add(Fields.EmployerCostPremiumsGroupTermLifeInsuranceOver50000, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.IncomeFromExerciseNonstatutoryStockOptions, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DeferralsUnder409ANonqualifiedDeferredCompensationPlan, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DesignatedRothContributions401k, New RecordDescription(11, True, , , True))

                Me.m_RecordDescriptions.Add(Fields.DesignatedRothContributions403bSalaryReductionAgreeement, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.Blanks2, New RecordDescription(23, True, , True))
                ' The three indicator fields take one character each, separated by a one-character
                ' filler.
                Me.m_RecordDescriptions.Add(Fields.StatutoryEmployeeIndicator, New RecordDescription(1, True, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks3, New RecordDescription(1, True, False, True))
                Me.m_RecordDescriptions.Add(Fields.RetirementPlanIndicator, New RecordDescription(1, True, True))
                Me.m_RecordDescriptions.Add(Fields.ThirdPartySickPayIndicator, New RecordDescription(1, True, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks4, New RecordDescription(23, True, False, True))

                ' Presets the identifier and empties the five filler fields.
                SetValue(Fields.RecordIdentifier, "RW")
                SetValue(Fields.Blanks0, "")
                SetValue(Fields.Blanks1, "")
                SetValue(Fields.Blanks2, "")
                SetValue(Fields.Blanks3, "")
                SetValue(Fields.Blanks4, "")

                ' The widths above add up to 512, the value passed here.
                ValidateTotalLengthOfRecord(512, True)
            End Sub

            ''' <summary>
            ''' Only the cases below carry rules; all other fields pass with True.
            ''' </summary>
            Protected Overrides Function ValidateSpecial(ByVal Field As Fields, ByVal Value As String) As Boolean
                Dim ret = True
                Select Case Field
                    Case Fields.SocialSecurityNumber
                        ' SSN format rules live in Validators.ValidateSSN.
                        If Not Validators.ValidateSSN(Value) Then
                            ret = False
                            ErrorDescription = "Invalid SocialSecurityNumber, use 000000000 if not available"
                        End If

                    Case Fields.StateAbbreviation
                        ' Uses the same state-abbreviation rule as the employer record.
                        If Not Validators.ValidateStateAbbreviation(Value) Then
                            ret = False
                            ErrorDescription = "Invalid StateAbbreviation"
                        End If

                    Case Fields.CountryCode
                        ' Uses the same country-code rule as the employer record.
                        If Not Validators.ValidateCountryCode(Value) Then
                            ret = False
                            ErrorDescription = "Invalid CountryCode"
                        End If
                    Case CType(47, Fields)
                        If Value <> "0" Or Value <> "1" Then
                            ret = False
                            ErrorDescription = [Enum].GetName(GetType(Fields), Field) & " must be 0 or 1"
                        End If


                End Select
                Return ret
            End Function

            ''' <summary>
            ''' Returns "RW", which AddRecord uses to accept the record and add it to the running
            ''' RT.
            ''' </summary>
            Public Overrides ReadOnly Property RecordCode() As String
                Get
                    Return GetValue(Fields.RecordIdentifier)
                End Get
            End Property


        End Class
        ''' <summary>
        ''' Optional companion to an RW: 22 fields whose widths add up to 512, with no extra value
        ''' checks. AddRecord accepts it only directly after an RW, and then requires an RU for that
        ''' employer.
        ''' </summary>
        <ComponentModel.Description("Employee Wage Record (Optional)")> Public Class RO
            Inherits RecordTemplate(Of Fields)
            Public Enum Fields As Short
                RecordIdentifier
                Blanks0
                AllocatedTips
                UncollectedEmployeeTaxTips
                MedicalSavingsAccount
                SimpleRetirementAccount
                QualifiedAdoptionExpenses
                UncollectedSocialSecurityRTTATaxonCostGroupTermLifeIsuranceOver50000
                UncollectedMedicareTaxonCostGroupTermLifeInsuranceOver50000
                IncomeInder409ANonqualifiedDeferredCompensationPlan
                Blanks1
                WagesSubjectPuertoRicoTax
                CommissionsSubjectPuertoRicoTax
                AllowancesSubjectPuertoRicoTax
                TipsSubjectPuertoRicoTax
                TotalWagesCommissionsTipsAllowancesPuertoRicoTax
                PuertoRicoTaxWithheld
                RetirementFundAnnualContributions
                Blanks2
                TotalWagesTipsOtherCompensSubjVirginIslsGuamAmSamoaNMarianaIslsIncomeTax
                VirginIslsGuamAmSamoaNMarianaIslsIncomeTaxWithheld
                Blanks3
            End Enum
            ''' <summary>
            ''' The running width is 11 after Blanks0 and 99 after eight amounts. The 175-character
            ''' filler brings it to 274, seven amounts to 351, Blanks2 to 362, two more amounts to
            ''' 384, and the 128-character filler to 512.
            ''' </summary>
            Public Sub New()
                MyBase.New()

                'define record rules here
                Me.m_RecordDescriptions.Add(Fields.RecordIdentifier, New RecordDescription(2, False, False, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks0, New RecordDescription(9, True, , True))
                Me.m_RecordDescriptions.Add(Fields.AllocatedTips, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.UncollectedEmployeeTaxTips, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.MedicalSavingsAccount, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.SimpleRetirementAccount, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.QualifiedAdoptionExpenses, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.UncollectedSocialSecurityRTTATaxonCostGroupTermLifeIsuranceOver50000, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.UncollectedMedicareTaxonCostGroupTermLifeInsuranceOver50000, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.IncomeInder409ANonqualifiedDeferredCompensationPlan, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.Blanks1, New RecordDescription(175, True, , True))
                Me.m_RecordDescriptions.Add(Fields.WagesSubjectPuertoRicoTax, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.CommissionsSubjectPuertoRicoTax, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.AllowancesSubjectPuertoRicoTax, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.TipsSubjectPuertoRicoTax, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.TotalWagesCommissionsTipsAllowancesPuertoRicoTax, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.PuertoRicoTaxWithheld, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.RetirementFundAnnualContributions, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.Blanks2, New RecordDescription(11, True, , True))
                Me.m_RecordDescriptions.Add(Fields.TotalWagesTipsOtherCompensSubjVirginIslsGuamAmSamoaNMarianaIslsIncomeTax, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.VirginIslsGuamAmSamoaNMarianaIslsIncomeTaxWithheld, New RecordDescription(11, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.Blanks3, New RecordDescription(128, True, , True))


                ' Presets the identifier and empties the four fillers.
                SetValue(Fields.RecordIdentifier, "RO")
                SetValue(Fields.Blanks0, "")
                SetValue(Fields.Blanks1, "")
                SetValue(Fields.Blanks2, "")
                SetValue(Fields.Blanks3, "")

                ValidateTotalLengthOfRecord(512, True)
            End Sub

            ''' <summary>
            ''' No field of this record has an extra rule, so every value passes here.
            ''' </summary>
            Protected Overrides Function ValidateSpecial(ByVal Field As Fields, ByVal Value As String) As Boolean

                Return True
            End Function
            ''' <summary>
            ''' Returns "RO", which sets the builder's pending-RO flag when the record is accepted.
            ''' </summary>
            Public Overrides ReadOnly Property RecordCode() As String
                Get
                    Return GetValue(Fields.RecordIdentifier)
                End Get
            End Property


        End Class
        ''' <summary>
        ''' State wage record for the employee just added: 39 fields whose widths add up to 512.
        ''' AddRecord accepts it after that employee's RW or RO, and passes it to no running total.
        ''' </summary>
        <ComponentModel.Description("State Wage Record (Optional)")> Public Class RS
            Inherits RecordTemplate(Of Fields)
            Public Enum Fields As Short
                RecordIdentifier
                StateCode
                TaxingEntityCode
                SocialSecurityNumber
                EmployeeFirstName
                EmployeeMiddleName
                EmployeeLastName
                Suffix
                LocationAddress
                DeliveryAddress
                City
                StateAbbreviation
                ZIPCode
                ZIPCodeExtension
                Blanks0
                ForeignState
                ForeignPostalCode
                CountryCode
                OptionalCode
                ReportingPeriod
                StateQuarterlyUnemploymentInsuranceTotalWages
                StateQuarterlyUnemploymentInsuranceTotalTaxableWages
                NumberWeeksWorked
                DateFirstEmployed
                DateSeparation
                Blanks1
                StateEmployerAccountNumber
                Blanks2
                StateCodeIncomeTaxReporting
                StateTaxableWages
                StateIncomeTaxWithheld
                OtherStateData
                TaxTypeCode
                LocalTaxableWages
                LocalIncomeTaxWithheld
                StateControlNumber
                SupplementalData1
                SupplementalData2
                Blanks3

            End Enum
            ''' <summary>
            ''' The running width is 72 through Suffix, 194 after the address block, 267 after the
            ''' employer account number, 307 after OtherStateData, and 337 after StateControlNumber.
            ''' Two 75-character supplemental fields and a 25-character filler then reach 512.
            ''' </summary>
            Public Sub New()
                MyBase.New()

                'define record rules here
                m_RecordDescriptions.Add(Fields.RecordIdentifier, New RecordDescription(2, False, False, True))
                m_RecordDescriptions.Add(Fields.StateCode, New RecordDescription(2, True, True))
                m_RecordDescriptions.Add(Fields.TaxingEntityCode, New RecordDescription(5))
                m_RecordDescriptions.Add(Fields.SocialSecurityNumber, New RecordDescription(9, True, True))
                m_RecordDescriptions.Add(Fields.EmployeeFirstName, New RecordDescription(15))
                m_RecordDescriptions.Add(Fields.EmployeeMiddleName, New RecordDescription(15))
                m_RecordDescriptions.Add(Fields.EmployeeLastName, New RecordDescription(20))
                m_RecordDescriptions.Add(Fields.Suffix, New RecordDescription(4))
                m_RecordDescriptions.Add(Fields.LocationAddress, New RecordDescription(22))
                m_RecordDescriptions.Add(Fields.DeliveryAddress, New RecordDescription(22))
                m_RecordDescriptions.Add(Fields.City, New RecordDescription(22))
                m_RecordDescriptions.Add(Fields.StateAbbreviation, New RecordDescription(2, , True))
                m_RecordDescriptions.Add(Fields.ZIPCode, New RecordDescription(5, True))
                m_RecordDescriptions.Add(Fields.ZIPCodeExtension, New RecordDescription(4, True))
                m_RecordDescriptions.Add(Fields.Blanks0, New RecordDescription(5, True, False, True))
                m_RecordDescriptions.Add(Fields.ForeignState, New RecordDescription(23))
                m_RecordDescriptions.Add(Fields.ForeignPostalCode, New RecordDescription(15))
                m_RecordDescriptions.Add(Fields.CountryCode, New RecordDescription(2, , True))

                ' From here the record carries reporting-period and wage fields, with 11-character
                ' amounts like the RW record.
                m_RecordDescriptions.Add(Fields.OptionalCode, New RecordDescription(2))
                m_RecordDescriptions.Add(Fields.ReportingPeriod, New RecordDescription(6, True))
                m_RecordDescriptions.Add(Fields.StateQuarterlyUnemploymentInsuranceTotalWages, New RecordDescription(11, True, , , True))
                m_RecordDescriptions.Add(Fields.StateQuarterlyUnemploymentInsuranceTotalTaxableWages, New RecordDescription(11, True, , , True))
                m_RecordDescriptions.Add(Fields.NumberWeeksWorked, New RecordDescription(2, True))
                m_RecordDescriptions.Add(Fields.DateFirstEmployed, New RecordDescription(8, True))
                m_RecordDescriptions.Add(Fields.DateSeparation, New RecordDescription(8, True))
                m_RecordDescriptions.Add(Fields.Blanks1, New RecordDescription(5, True, , True))
                m_RecordDescriptions.Add(Fields.StateEmployerAccountNumber, New RecordDescription(20))
                m_RecordDescriptions.Add(Fields.Blanks2, New RecordDescription(6, True, , True))
                m_RecordDescriptions.Add(Fields.StateCodeIncomeTaxReporting, New RecordDescription(2, True, True))
                m_RecordDescriptions.Add(Fields.StateTaxableWages, New RecordDescription(11, True, , , True))
                m_RecordDescriptions.Add(Fields.StateIncomeTaxWithheld, New RecordDescription(11, True, , , True))
                m_RecordDescriptions.Add(Fields.OtherStateData, New RecordDescription(10))
                m_RecordDescriptions.Add(Fields.TaxTypeCode, New RecordDescription(1, , True))
                m_RecordDescriptions.Add(Fields.LocalTaxableWages, New RecordDescription(11, True, , , True))
                m_RecordDescriptions.Add(Fields.LocalIncomeTaxWithheld, New RecordDescription(11, True, , , True))
                m_RecordDescriptions.Add(Fields.StateControlNumber, New RecordDescription(7))
                m_RecordDescriptions.Add(Fields.SupplementalData1, New RecordDescription(75))
                m_RecordDescriptions.Add(Fields.SupplementalData2, New RecordDescription(75))
                m_RecordDescriptions.Add(Fields.Blanks3, New RecordDescription(25, True, , True))



                ' Presets the identifier and empties the four fillers.
                SetValue(Fields.RecordIdentifier, "RS")
                SetValue(Fields.Blanks0, "")
                SetValue(Fields.Blanks1, "")
                SetValue(Fields.Blanks2, "")
                SetValue(Fields.Blanks3, "")

                ' The widths above add up to 512, the value passed here.
                ValidateTotalLengthOfRecord(512, True)
            End Sub

            Protected Overrides Function ValidateSpecial(ByVal Field As Fields, ByVal Value As String) As Boolean
                Dim ret As Boolean = True
                Select Case Field
                    Case Fields.StateTaxableWages
                        If Not Validators.ValidateStateCode(Value) Then
                            ret = False
                            ErrorDescription = [Enum].GetName(GetType(Fields), Field) & " is incorrect"
                        End If
                    Case Fields.SocialSecurityNumber
                        ' Uses the same SSN rule as the RW record.
                        If Not Validators.ValidateSSN(Value) Then
                            ret = False
                            ErrorDescription = "Invalid SocialSecurityNumber, use 000000000 if not available"
                        End If

                    Case Fields.StateAbbreviation
                        If Not Validators.ValidateStateAbbreviation(Value) Then
                            ret = False
                            ErrorDescription = "Invalid StateAbbreviation"
                        End If

                    Case Fields.CountryCode
                        If Not Validators.ValidateCountryCode(Value) Then
                            ret = False
                            ErrorDescription = "Invalid CountryCode"
                        End If

                    Case Fields.TaxTypeCode
                        ' A blank value is rejected, as is any letter other than C, D, E or F.
                        If Value <> "C" And Value <> "D" And Value <> "E" And Value <> "F" Then
                            ret = False
                            ErrorDescription = "Incorrect TaxTypeCode, must be C, D, E or F"
                        End If

                End Select
                Return ret

            End Function
            ''' <summary>
            ''' Returns "RS"; AddRecord accepts it only right after an RW or RO.
            ''' </summary>
            Public Overrides ReadOnly Property RecordCode() As String
                Get
                    Return GetValue(Fields.RecordIdentifier)
                End Get
            End Property

        End Class
        ''' <summary>
        ''' Employer total record: 29 fields, a 7-character RW count followed by 15-character sums
        ''' (the RW record uses 11-character amounts), adding up to 512. The builder keeps one as a
        ''' running accumulator, and each accepted RW is passed to it.
        ''' </summary>
        <ComponentModel.Description("Total Record (Required)")> Public Class RT
            Inherits RecordTemplate(Of Fields)
            Public Enum Fields As Short
                RecordIdentifier
                NumberOfRWRecords
                WagesTipsOtherCompensation
                FederalIncomeTaxWithheld
                SocialSecurityWages
                SocialSecurityTaxWithheld
                MedicareWagesTips
                MedicareTaxWithheld
                SocialSecurityTips
                AdvanceEarnedIncomeCredit
                DependentCareBenefits
                DeferredCompensationContributionsTo401k
                DeferredCompensationContributionsTo403b
                DeferredCompensationContributionsTo408k6
                DeferredCompensationContributionsTo457b
                DeferredCompensationContributionsTo501c18D
                MilitaryEmployeeBasicQuartersSubsistenceCombatPay
                NonqualifiedPlan457DistributionsContribution
                EmployerContributionsToHealthSavingsAccount
                NonqualifiedPlanNot457DistributionsContributions
                NontaxableCombatPay
                Blanks0
                EmployerCostPremiumsGroupTermLifeInsuranceOver50000
                IncomeTaxWithheldByPayerOfThirdPartySickPay
                IncomeFromExerciseNonstatutoryStockOptions
                DeferralsUnder409ANonqualifiedDeferredCompensationPlan
                DesignatedRothContributions401k
                DesignatedRothContributions403bSalaryReductionAgreeement
                Blanks1
            End Enum
            ''' <summary>
            ''' The running width is 9 after the count, 399 after the 26 fifteen-character fields
            ''' (Blanks0 included), and 512 after the 113-character filler.
            ''' </summary>
            Public Sub New()
                MyBase.New()

                'define record rules here
                Me.m_RecordDescriptions.Add(Fields.RecordIdentifier, New RecordDescription(2, False, False, True))
                ' FormBuilder.AddRecord adds one to this field, through the record's indexer, for
                ' each accepted RW.
                Me.m_RecordDescriptions.Add(Fields.NumberOfRWRecords, New RecordDescription(7, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.WagesTipsOtherCompensation, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.FederalIncomeTaxWithheld, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.SocialSecurityWages, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.SocialSecurityTaxWithheld, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.MedicareWagesTips, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.MedicareTaxWithheld, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.SocialSecurityTips, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.AdvanceEarnedIncomeCredit, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DependentCareBenefits, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DeferredCompensationContributionsTo401k, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DeferredCompensationContributionsTo403b, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DeferredCompensationContributionsTo408k6, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DeferredCompensationContributionsTo457b, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DeferredCompensationContributionsTo501c18D, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.MilitaryEmployeeBasicQuartersSubsistenceCombatPay, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.NonqualifiedPlan457DistributionsContribution, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.EmployerContributionsToHealthSavingsAccount, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.NonqualifiedPlanNot457DistributionsContributions, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.NontaxableCombatPay, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.Blanks0, New RecordDescription(15, True, , True))
                Me.m_RecordDescriptions.Add(Fields.EmployerCostPremiumsGroupTermLifeInsuranceOver50000, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.IncomeTaxWithheldByPayerOfThirdPartySickPay, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.IncomeFromExerciseNonstatutoryStockOptions, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DeferralsUnder409ANonqualifiedDeferredCompensationPlan, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DesignatedRothContributions401k, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.DesignatedRothContributions403bSalaryReductionAgreeement, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.Blanks1, New RecordDescription(113, True, , True))


                ' Presets the identifier that makes AddRecord pass this record to the running RF.
                SetValue(Fields.RecordIdentifier, "RT")
                SetValue(Fields.Blanks0, "")
                SetValue(Fields.Blanks1, "")

                ValidateTotalLengthOfRecord(512, True)
            End Sub

            ''' <summary>
            ''' No field has an extra rule, so every value passes here.
            ''' </summary>
            Protected Overrides Function ValidateSpecial(ByVal Field As Fields, ByVal Value As String) As Boolean

                Return True

            End Function
            Public Overrides ReadOnly Property RecordCode() As String
                Get
                    Return GetValue(Fields.RecordIdentifier)
                End Get
            End Property

        End Class
        ''' <summary>
        ''' Optional total record for RO amounts: 21 fields, a 7-character RO count and 15-character
        ''' sums, adding up to 512. AddRecord accepts it only right after an RT, and only while an
        ''' RO is pending.
        ''' </summary>
        <ComponentModel.Description("Total Record (Optional)")> Public Class RU
            Inherits RecordTemplate(Of Fields)
            Public Enum Fields As Short
                RecordIdentifier
                NumberRORecords
                AllocatedTips
                UncollectedEmployeeTaxTips
                MedicalSavingsAccount
                SimpleRetirementAccount
                QualifiedAdoptionExpenses
                UncollectedSocialSecurityRTTATaxonCostGroupTermLifeIsuranceOver50000
                UncollectedMedicareTaxonCostGroupTermLifeInsuranceOver50000
                IncomeInder409ANonqualifiedDeferredCompensationPlan
                Blanks0
                WagesSubjectPuertoRicoTax
                CommissionsSubjectPuertoRicoTax
                AllowancesSubjectPuertoRicoTax
                TipsSubjectPuertoRicoTax
                TotalWagesCommissionsTipsAllowancesPuertoRicoTax
                PuertoRicoTaxWithheld
                RetirementFundAnnualContributions
                TotalWagesTipsOtherCompensSubjVirginIslsGuamAmSamoaNMarianaIslsIncomeTax
                VirginIslsGuamAmSamoaNMarianaIslsIncomeTaxWithheld
                Blanks1
            End Enum
            ''' <summary>
            ''' The running width is 9 after the count and 129 after eight sums. The 225-character
            ''' filler brings it to 354, nine sums to 489, and the 23-character filler to 512.
            ''' </summary>
            Public Sub New()
                MyBase.New()

                'define record rules here
                Me.m_RecordDescriptions.Add(Fields.RecordIdentifier, New RecordDescription(2, False, False, True))
                Me.m_RecordDescriptions.Add(Fields.NumberRORecords, New RecordDescription(7, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.AllocatedTips, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.UncollectedEmployeeTaxTips, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.MedicalSavingsAccount, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.SimpleRetirementAccount, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.QualifiedAdoptionExpenses, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.UncollectedSocialSecurityRTTATaxonCostGroupTermLifeIsuranceOver50000, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.UncollectedMedicareTaxonCostGroupTermLifeInsuranceOver50000, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.IncomeInder409ANonqualifiedDeferredCompensationPlan, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.Blanks0, New RecordDescription(225, True, , True))
                Me.m_RecordDescriptions.Add(Fields.WagesSubjectPuertoRicoTax, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.CommissionsSubjectPuertoRicoTax, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.AllowancesSubjectPuertoRicoTax, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.TipsSubjectPuertoRicoTax, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.TotalWagesCommissionsTipsAllowancesPuertoRicoTax, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.PuertoRicoTaxWithheld, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.RetirementFundAnnualContributions, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.TotalWagesTipsOtherCompensSubjVirginIslsGuamAmSamoaNMarianaIslsIncomeTax, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.VirginIslsGuamAmSamoaNMarianaIslsIncomeTaxWithheld, New RecordDescription(15, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.Blanks1, New RecordDescription(23, True, , True))


                ' Presets the identifier and empties both fillers.
                SetValue(Fields.RecordIdentifier, "RU")
                SetValue(Fields.Blanks0, "")
                SetValue(Fields.Blanks1, "")

                ValidateTotalLengthOfRecord(512, True)
            End Sub

            Protected Overrides Function ValidateSpecial(ByVal Field As Fields, ByVal Value As String) As Boolean

                Return True

            End Function
            ''' <summary>
            ''' Returns "RU", which clears the builder's pending-RO flag when the record is
            ''' accepted.
            ''' </summary>
            Public Overrides ReadOnly Property RecordCode() As String
                Get
                    Return GetValue(Fields.RecordIdentifier)
                End Get
            End Property

        End Class
        ''' <summary>
        ''' State total record: a two-character identifier plus one 510-character SupplementalData
        ''' field, 2 + 510 = 512. It comes after the employer's RT, or after its RU when present.
        ''' </summary>
        <ComponentModel.Description("State Total Record (Optional)")> Public Class RV
            Inherits RecordTemplate(Of Fields)
            Public Enum Fields As Short
                RecordIdentifier
                SupplementalData

            End Enum
            Public Sub New()
                MyBase.New()

                'define record rules here
                m_RecordDescriptions.Add(Fields.RecordIdentifier, New RecordDescription(2, False, False, True))
                ' Takes up everything after the identifier.
                m_RecordDescriptions.Add(Fields.SupplementalData, New RecordDescription(510, , , , , False))

                SetValue(Fields.RecordIdentifier, "RV")

                ValidateTotalLengthOfRecord(512, True)
            End Sub

            ''' <summary>
            ''' No rule applies, so any supplemental content passes here.
            ''' </summary>
            Protected Overrides Function ValidateSpecial(ByVal Field As Fields, ByVal Value As String) As Boolean

                Return True

            End Function
            Public Overrides ReadOnly Property RecordCode() As String
                Get
                    Return GetValue(Fields.RecordIdentifier)
                End Get
            End Property


        End Class
        ''' <summary>
        ''' Final record of the file: 2 + 5 + 9 + 496 = 512. The builder keeps one accumulator,
        ''' recreated at RA, and passes every accepted RT to it.
        ''' </summary>
        <ComponentModel.Description("Final Record (Required)")> Public Class RF
            Inherits RecordTemplate(Of Fields)
            Public Enum Fields As Short
                RecordIdentifier
                Blanks0
                NumberOfRWRecords
                Blanks1
            End Enum
            Public Sub New()
                MyBase.New()

                'define record rules here
                Me.m_RecordDescriptions.Add(Fields.RecordIdentifier, New RecordDescription(2, False, False, True))
                Me.m_RecordDescriptions.Add(Fields.Blanks0, New RecordDescription(5, True, , True))
                ' Nine characters wide, where the RT record's count uses seven.
                Me.m_RecordDescriptions.Add(Fields.NumberOfRWRecords, New RecordDescription(9, True, , , True))
                Me.m_RecordDescriptions.Add(Fields.Blanks1, New RecordDescription(496, True, , True))


                ' Presets the identifier that AddRecord requires as the last record, and empties
                ' both fillers.
                SetValue(Fields.RecordIdentifier, "RF")
                SetValue(Fields.Blanks0, "")
                SetValue(Fields.Blanks1, "")

                ValidateTotalLengthOfRecord(512, True)
            End Sub

            Protected Overrides Function ValidateSpecial(ByVal Field As Fields, ByVal Value As String) As Boolean

                Return True

            End Function
            ''' <summary>
            ''' Returns "RF"; once it is accepted, AddRecord refuses any further record and export
            ''' can pass.
            ''' </summary>
            Public Overrides ReadOnly Property RecordCode() As String
                Get
                    Return GetValue(Fields.RecordIdentifier)
                End Get
            End Property

        End Class
    End Class
End Class

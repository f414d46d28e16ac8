''' <summary>
''' Builds a prenotification direct-deposit file in which each active deposit account of each added
''' employee becomes a zero-amount prenote entry in a PayrollDirectDeposit builder, and GetDeposit
''' returns that builder's text. Callers add employees with AddEmployee and must call SetProperties
''' before GetDeposit. GetDeposit reads every bank, company and trace setting from that
''' ESCProperties object and, on success, writes a run date and file ID back into it. ReturnCode and
''' ErrorDescription report the outcome of the last GetDeposit, and Dispose only empties the
''' employee list.
''' </summary>
Public Class PayrollPrenote
    ''' <summary>
    ''' Holds the EmployeeRecord references passed to AddEmployee, and GetDeposit walks them in
    ''' insertion order.
    ''' </summary>
    Private m_Emps As List(Of EmployeeRecord) = New List(Of EmployeeRecord)
    Private m_Prop As ESCProperties
    ''' <summary>
    ''' Overwritten by each AddEntry call and then by the builder's own ReturnCode after the file is
    ''' produced, so it keeps its default value until GetDeposit runs.
    ''' </summary>
    Private m_ReturnCode As PayrollACH.ReturnCodes
    Private m_Err As String = ""

    Public Function ReturnCode() As PayrollACH.ReturnCodes
        Return m_ReturnCode
    End Function

    Public Function ErrorDescription() As String
        Return m_Err
    End Function

    Public Sub AddEmployee(ByRef EmpRec As EmployeeRecord)
        m_Emps.Add(EmpRec)
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Sub Dispose()
        m_Emps.Clear()
    End Sub

    Public Function GetDeposit() As String
        Dim sCompanyTaxID As String, sSender As String, sDeposit As String
        Dim deposittype As PayrollDirectDeposit.DepositBankTypeEnum
        Dim routingnum As String, bankaccountnum As String, TRANCODE As PayrollDirectDeposit.DepositStateEnum, Amt As Double
        Dim emoyeename As String, ssn As String

        ' An empty payroll company tax ID falls back to the federal ID number, and the sender
        ' below falls back to the company name in the same way.
        sCompanyTaxID = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDCompanyTaxID)

        If sCompanyTaxID.Length = 0 Then sCompanyTaxID = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyFedIDNum)

        sSender = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDOriginBankName)  'Sender (not exceed 23 characters)

        If sSender.Length = 0 Then sSender = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyName)

        ' Both date arguments are today's date, so the file carries the date it was generated.
        Dim pacher As New PayrollDirectDeposit(m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDTransitRoutingNo), 'Routing
            m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDNameOfBank), 'Bank
            sCompanyTaxID,
            m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyName) _
           , m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDServiceClass), Now.Date, Now.Date, m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDBankRoutingNo), m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDDelimiter), m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDFedIDLeadingChar), sSender, m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDCompEntryDesc))
        ' Call "AddEntry" Day by Day To Get Total Depoit Amounts(gross)
        sDeposit = ""
        pacher.InitialRecord = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDInitialRecord)

        ' The stored file ID is reused only when the stored last post date equals today; with no
        ' stored date, or on any other day, the builder keeps its own FileID. CDate throws if the
        ' stored text is not a date.
        If Len(m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDLastPostDate)) > 0 Then
            If Now.Date = CDate(m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDLastPostDate)) Then
                pacher.FileID = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDLastFileID)
            End If
        End If

        For Each Empl In m_Emps
            For n As Integer = 0 To Empl.DirectDeposit.Records - 1
                With Empl.DirectDeposit(n)
                    If .Active Then
                        deposittype = .BankAccountType
                        routingnum = .RoutingNumber
                        bankaccountnum = .BankAccountNumber
                        ' The transaction code is forced to Prenotification and the amount to 0,
                        ' whatever the account's other settings are.
                        TRANCODE = PayrollDirectDeposit.DepositStateEnum.Prenotification
                        Amt = 0
                        ssn = Empl.SSN
                        emoyeename = Empl.DirectDeposit.Name

                        ' Read once per entry; an empty trace setting falls back to the transit
                        ' routing number.
                        Dim TraceNum As String = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDTraceNumber)
                        If TraceNum.Length = 0 Then TraceNum = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDTransitRoutingNo)

                        ' With the exclude setting on, the SSN is passed as an empty string rather
                        ' than left out of the call.
                        If m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDExcludeSocSecNum) = True Then
                            ssn = ""
                        End If
                        m_ReturnCode = pacher.AddEntry(deposittype, routingnum, bankaccountnum,
                                Amt, ssn, emoyeename, TRANCODE, TraceNum)


                    End If
                End With
            Next
            ' This sits inside the employee loop, so with the setting on, one offset debit prenote
            ' is added for each employee after that employee's accounts, and none is added when
            ' the list is empty.
            If m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDIncludeOffsetDebit) = True Then
                ' An empty receiving DFI ID and an empty offset trace both fall back to the
                ' transit routing number.
                Dim recRFDI As String = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDReceivingDFIID)
                If recRFDI.Length = 0 Then recRFDI = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDTransitRoutingNo)

                Dim offsetTraceNum As String = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDOffsetTrace)
                If offsetTraceNum.Length = 0 Then offsetTraceNum = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDTransitRoutingNo)

                pacher.AddCompanyDebitEntry(PayrollDirectDeposit.DepositBankTypeEnum.Checking, PayrollDirectDeposit.DepositStateEnum.Prenotification,
                                            m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDOffsetBankAccount),
                                            recRFDI, offsetTraceNum)
            End If
        Next

        ' The file text is produced once, after all entries are added, and the return code and
        ' error text are taken from the builder at this point.
        sDeposit = pacher.GetDeposit
        m_ReturnCode = pacher.ReturnCode
        m_Err = pacher.ErrorDescription

        ' Stored settings change only on success: the last run date becomes today and the
        ' builder's FileID is saved as the last file ID.
        If m_ReturnCode = PayrollACH.ReturnCodes.Ok Then
            m_Prop.Load()
            m_Prop.ValueStr(ESCPropertiesBase.eProperties.propPRDDLastEOMRunDate) = (Now.Date).ToShortDateString
            m_Prop.ValueStr(ESCPropertiesBase.eProperties.propPRDDLastFileID) = pacher.FileID
            m_Prop.Save()
        End If

        ' Returned even when the build failed, so callers must check ReturnCode.
        Return sDeposit
    End Function

End Class

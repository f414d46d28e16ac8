''' <summary>
''' Sends a local customer, location, agreement and dispatch to a remote system through a `Fizz`
''' object, and reports the resulting local and remote IDs in a `FizzProcessResult`.
''' `SetPropertiesObject` and `InitializeFizz` must both run before any send or visit-status call,
''' because every path reads the properties object and posts through the `Fizz` instance.
''' `SendDispatch` runs a fixed chain: customer, then address, then agreement, then visit. Each step
''' feeds IDs returned by the previous post into the next. The private creators report failure by
''' returning Nothing and writing `m_szErrorDescription`, which the public methods copy into
''' `Result` when no success marker was set. Later visit status changes find the remote visit again
''' through the dispatch number that `CreateVisit` stored as its `FizzID`.
''' </summary>
Public Class FizzProcessResult
   Public Result As String = ""
   Public CustomerID As String = ""
   Public CustomerFizzID As String = ""
   Public AddressID As String = ""
   Public AddressFizzID As String = ""
   Public AgreementID As String = ""
   Public AgreementFizzID As String = ""
   Public VisitID As String = ""
   Public VisitFizzID As String = ""

   ''' <summary>
   ''' Writes one labelled line per field in declaration order, so empty fields still appear with
   ''' their label and the text always has nine lines.
   ''' </summary>
   Public Overrides Function ToString() As String
      Dim builder As New System.Text.StringBuilder
      builder.Append("Result: ")
      builder.AppendLine(Me.Result)
      builder.Append("Customer ID: ")
      builder.AppendLine(Me.CustomerID)
      builder.Append("Customer Fizz ID: ")
      builder.AppendLine(Me.CustomerFizzID)
      builder.Append("Address ID: ")
      builder.AppendLine(Me.AddressID)
      builder.Append("Address Fizz ID: ")
      builder.AppendLine(Me.AddressFizzID)
      builder.Append("Agreement ID: ")
      builder.AppendLine(Me.AgreementID)
      builder.Append("Agreement Fizz ID: ")
      builder.AppendLine(Me.AgreementFizzID)
      builder.Append("Visit ID: ")
      builder.AppendLine(Me.VisitID)
      builder.Append("Visit Fizz ID: ")
      builder.AppendLine(Me.VisitFizzID)
      Return builder.ToString()
   End Function

End Class

''' <summary>
''' Coordinates the loading of local records and their posting to the remote side. It keeps the last
''' failure text in shared instance state, so calls on one instance should not overlap.
''' </summary>
Public Class FizzProcess
   ''' <summary>
   ''' Stays Nothing until `InitializeFizz` runs. Every create and visit-status path dereferences it
   ''' without a check.
   ''' </summary>
   Private m_objFizz As Fizz = Nothing
   ''' <summary>
   ''' Only `InitializeFizz` sets this, and to True. Nothing in this class consults it before using
   ''' `m_objFizz`.
   ''' </summary>
   Private m_bInitialized As Boolean = False
   ''' <summary>
   ''' Supplies the database connection and settings to every record load. `SendDispatch` and
   ''' `UpdateVisitStatus` dereference it directly, so `SetPropertiesObject` must have been called
   ''' with a non-null object.
   ''' </summary>
   Private m_objProperties As ESCProperties = Nothing
   ''' <summary>
   ''' Shared error channel: private creators write here on failure, and the public methods copy it
   ''' into `Result`. Only `SendCustomer` and `SendDispatch` clear it at entry, so
   ''' `UpdateVisitStatus` can surface text left by an earlier call.
   ''' </summary>
   Private m_szErrorDescription As String = ""
   Public ReadOnly Property Initialized() As Boolean
      Get
         Return Me.m_bInitialized
      End Get
   End Property

   ''' <summary>
   ''' Declared without a type, so callers receive the text as Object.
   ''' </summary>
   Public ReadOnly Property ErrorDescription()
      Get
         Return Me.m_szErrorDescription
      End Get
   End Property

   Public Sub SetPropertiesObject(ByVal objProp As ESCProperties)
      Me.m_objProperties = objProp
   End Sub

   ''' <summary>
   ''' Replaces any previous `Fizz` instance and stores the URL and token on it. It returns True
   ''' unconditionally and makes no remote call itself.
   ''' </summary>
   Public Function InitializeFizz(ByVal szURL As String, ByVal szToken As String)
      Me.m_objFizz = New Fizz
      With Me.m_objFizz
         .URL = szURL
         .Token = szToken
      End With
      Me.m_bInitialized = True
      Return True
   End Function

#Region "Customer Creation"

   ''' <summary>
   ''' Posts only the customer and its address for one location. A successful run leaves `Result`
   ''' empty while the customer and address IDs are filled. On a load or location failure, `Result`
   ''' also stays empty and the text is only in `ErrorDescription`.
   ''' </summary>
   Public Function SendCustomer(ByVal szCustNo As String, ByVal szLocNo As String) As FizzProcessResult
      Me.m_szErrorDescription = ""
      Dim result As New FizzProcessResult
      Dim objCustomer As CustomerRecord
      objCustomer = CustomerRecord.Load(Me.m_objProperties, szCustNo, szLocNo)
      If (objCustomer IsNot Nothing) Then
         With objCustomer
            ' The location must exist in the loaded record. Otherwise the record's own error text
            ' is kept and nothing is posted.
            If (.Locations.FindLocation(szLocNo)) Then
               Dim objFizzCustomer As Fizz.Customer = Nothing
               objFizzCustomer = Me.CreateCustomer(objCustomer, szLocNo)
               If (objFizzCustomer IsNot Nothing) Then
                  result.CustomerFizzID = objFizzCustomer.FizzID
                  result.CustomerID = objFizzCustomer.ID
                  Dim objFizzAddress As Fizz.Address
                  objFizzAddress = Me.CreateAddress(objFizzCustomer, objCustomer, szLocNo)
                  If (objFizzAddress IsNot Nothing) Then
                     result.AddressFizzID = objFizzAddress.FizzID
                     result.AddressID = objFizzAddress.ID
                  Else
                     result.Result = Me.m_szErrorDescription
                  End If
               Else
                  result.Result = Me.m_szErrorDescription
               End If
            Else
               Me.m_szErrorDescription = .ErrorDescription
            End If
         End With
      Else
         Me.m_szErrorDescription = "Error loading customer"
      End If
      Return result
   End Function

   ''' <summary>
   ''' Loads the dispatch, then its customer, location and agreement, and posts four remote objects
   ''' in order. `Result` becomes SUCCESS only when the visit post succeeds. On any earlier failure,
   ''' the IDs already obtained stay in the result and the error text fills `Result`.
   ''' </summary>
   Public Function SendDispatch(ByVal szDispatch As String) As FizzProcessResult
      Me.m_szErrorDescription = ""
      Dim objResult As New FizzProcessResult
      Dim objDispatch As New DispatchRecord
      With objDispatch
         .SetConnection(Me.m_objProperties.ConnectionObject)
         .SetProperties(Me.m_objProperties)
         If (.Load(szDispatch)) Then
            ' A dispatch with an empty agreement number stops here before any customer is loaded
            ' or anything is posted.
            If (Not String.IsNullOrEmpty(.Agreement)) Then
               Dim objESCCustomer As CustomerRecord
               objESCCustomer = CustomerRecord.Load(Me.m_objProperties, objDispatch.Customer, objDispatch.Location)
               If (objESCCustomer IsNot Nothing) Then
                  With objESCCustomer
                     If (Not .Locations.FindLocation(objDispatch.Location)) Then
                        Me.m_szErrorDescription = .ErrorDescription
                     Else
                        Dim objESCAgreement As New Agreement
                        With objESCAgreement
                           .SetProperties(Me.m_objProperties)
                           If (Not .Load(objDispatch.Customer, objDispatch.Location, objDispatch.Agreement)) Then
                              Me.m_szErrorDescription = .ErrorDescription
                           Else
                              ' -- Create the Customer in Fizz
                              Dim objFizzCustomer As Fizz.Customer
                              ' The order matters: the address needs the posted customer's `ID`,
                              ' and the agreement needs both the customer and address IDs.
                              objFizzCustomer = Me.CreateCustomer(objESCCustomer, objDispatch.Location)
                              If (objFizzCustomer IsNot Nothing) Then
                                 objResult.CustomerFizzID = objFizzCustomer.FizzID
                                 objResult.CustomerID = objFizzCustomer.ID
                                 ' -- Create the Address in Fizz
                                 Dim objFizzAddress As Fizz.Address
                                 objFizzAddress = Me.CreateAddress(objFizzCustomer, objESCCustomer, objDispatch.Location)
                                 If (objFizzAddress IsNot Nothing) Then
                                    objResult.AddressFizzID = objFizzAddress.FizzID
                                    objResult.AddressID = objFizzAddress.ID
                                    ' -- Create the Agreement in Fizz
                                    Dim objFizzAgreement As Fizz.Agreement
                                    objFizzAgreement = Me.CreateAgreement(objFizzCustomer, objFizzAddress, objESCCustomer, objESCAgreement)
                                    If (objFizzAgreement IsNot Nothing) Then
                                       objResult.AgreementFizzID = objFizzAgreement.FizzID
                                       objResult.AgreementID = objFizzAgreement.ID

                                       ' -- Create the visit in Fizz
                                       Dim objFizzVisit As Fizz.Visit
                                       objFizzVisit = Me.CreateVisit(objFizzAgreement, objDispatch)
                                       If (objFizzVisit IsNot Nothing) Then
                                          objResult.VisitFizzID = objFizzVisit.FizzID
                                          objResult.VisitID = objFizzVisit.ID
                                          objResult.Result = "SUCCESS"
                                       End If
                                    End If
                                 End If
                              End If
                           End If
                        End With
                     End If
                  End With
               Else
                  Me.m_szErrorDescription = "Error loading customer"
               End If
            Else
               Me.m_szErrorDescription = "Agreement required to send to Service Frequency"
            End If
         Else
            Me.m_szErrorDescription = .ErrorDescription
         End If
      End With
      ' Failure branches inside the chain only set `m_szErrorDescription`, so this copies it into
      ' `Result` whenever SUCCESS was not reached.
      If (String.IsNullOrEmpty(objResult.Result)) Then
         objResult.Result = Me.m_szErrorDescription
      End If
      Return objResult
   End Function

   ''' <summary>
   ''' Builds the remote customer from the local record, then posts it. `ID` is blanked here, so any
   ''' `ID` the caller reads afterwards is whatever `CustomerPost` leaves on the object. `Email` and
   ''' `FizzID` are read from the location that is current on entry, before the scan below rewinds
   ''' the cursor.
   ''' </summary>
   Private Function CreateCustomer(ByVal objESCCustomer As CustomerRecord, ByVal szLocation As String) As Fizz.Customer
      Dim objCustomer As New Fizz.Customer
      With objCustomer
         .AccountNumber = ""
         ' Without a first name, the last name is treated as a company. For example, an empty
         ' first name with last name "Acme" gives `CompanyName` "Acme" and an empty `LastName`.
         ' With a first name, `CompanyName` is empty instead.
         .CompanyName = IIf(String.IsNullOrEmpty(objESCCustomer.FirstName), objESCCustomer.LastName, "")
         .Email = objESCCustomer.Location.PrimaryContact.Email
         .FirstName = objESCCustomer.FirstName
         ' Composite key of customer and location number, for example customer "C1" at location
         ' "2" gives "C1:2". `CreateAddress` builds the same key.
         .FizzID = objESCCustomer.Customer & ":" & objESCCustomer.Location.LocNo
         .ID = ""
         .LastName = IIf(String.IsNullOrEmpty(objESCCustomer.FirstName), "", objESCCustomer.LastName)
         ' Rewinds to the first location and scans forward. The test sits at the loop bottom, so
         ' the first location is always examined. If no location matches, the phone fields stay
         ' unset and the cursor ends past the last match attempt.
         objESCCustomer.Locations.Move(0)
         Do
            If (objESCCustomer.Location.LocNo = szLocation) Then
               ' Each phone slot has its own Try, so a location with fewer contacts simply leaves
               ' the later slots empty instead of aborting the customer.
               Try
                  .Phone1 = objESCCustomer.Location.PrimaryContact.Phone
                  .PhoneLabel1 = objESCCustomer.Location.PrimaryContact.Name
               Catch ex As Exception

               End Try
               Try
                  .Phone2 = objESCCustomer.Location.Contacts(1).Phone
                  .PhoneLabel2 = objESCCustomer.Location.Contacts(1).Name
               Catch ex As Exception

               End Try
               Try
                  .Phone3 = objESCCustomer.Location.Contacts(2).Phone
                  .PhoneLabel3 = objESCCustomer.Location.Contacts(2).Name
               Catch ex As Exception

               End Try
               Exit Do
            End If
         Loop While objESCCustomer.Locations.MoveNext
      End With

      ' On a failed post, the `Fizz` error text is kept and Nothing is returned. On success, the
      ' same object built above is returned.
      If (Not Me.m_objFizz.CustomerPost(objCustomer)) Then
         Me.m_szErrorDescription = Me.m_objFizz.ErrorDescription
      Else
         Return objCustomer
      End If
      Return Nothing
   End Function

#End Region

#Region "Address Creation"

   ''' <summary>
   ''' Scans to the requested location and posts its street, second line, city, state and zip under
   ''' the posted customer's `ID`. If no location matches, Nothing is returned without setting any
   ''' error text, so the caller's `Result` may be empty.
   ''' </summary>
   Private Function CreateAddress(ByRef objFizzCustomer As Fizz.Customer, ByRef objESCCustomer As CustomerRecord, ByVal szLocation As String) As Fizz.Address
      Dim objAddress As Fizz.Address = Nothing
      With objESCCustomer
         .Locations.Move(0)
         Do
            If (.Location.LocNo = szLocation) Then
               Dim objFizzAddress As New Fizz.Address
               With objFizzAddress
                  .City = objESCCustomer.Location.City
                  .CustomerID = objFizzCustomer.ID
                  .FizzID = objESCCustomer.Customer & ":" & objESCCustomer.Location.LocNo
                  .ID = ""
                  .SecondLine = objESCCustomer.Location.Add2
                  .State = objESCCustomer.Location.State
                  .Street = objESCCustomer.Location.Add1
                  .Zip = objESCCustomer.Location.Zip
               End With
               If (Me.m_objFizz.AddressPost(objFizzAddress)) Then
                  objAddress = objFizzAddress
               Else
                  Me.m_szErrorDescription = Me.m_objFizz.ErrorDescription
               End If
               ' Leaves the location cursor on the matched location. `CreateAgreement` relies on
               ' this when it reads `Location.LocNo` for its key.
               Exit Do
            End If
         Loop While .Locations.MoveNext
      End With
      Return objAddress
   End Function

   ''' <summary>
   ''' Maps the local agreement onto a remote one linked to the posted customer and address. It
   ''' returns the posted object, or Nothing with the error text recorded.
   ''' </summary>
   Private Function CreateAgreement(ByRef objFizzCustomer As Fizz.Customer, ByRef objFizzAddress As Fizz.Address, ByRef objESCCustomer As CustomerRecord, ByVal objESCAgreement As AgreementBase) As Fizz.Agreement
      Dim oFizzAgreement As New Fizz.Agreement
      With oFizzAgreement
         .AddressID = objFizzAddress.ID
         .AnnualVisitCount = 0
         .CustomerID = objFizzCustomer.ID
         .EndDate = objESCAgreement.Expiration
         ' Three-part key, for example "C1:2:A5" for customer C1, location 2 and agreement A5. It
         ' extends the customer and address key.
         .FizzID = objESCCustomer.Customer & ":" & objESCCustomer.Location.LocNo & ":" & objESCAgreement.AgreementNumber
         .ID = ""
         ' An empty agreement type falls back to the literal kind "Agreement".
         .Kind = IIf(String.IsNullOrEmpty(objESCAgreement.AgreementType), "Agreement", objESCAgreement.AgreementType)
         ' Billing is fixed at a 12-month cycle, and both visit counts start at zero, whatever the
         ' local agreement holds.
         .MonthsPerBillingCycle = 12
         ' `CDec` throws if `ContractAmount` cannot convert. Nothing on the `SendDispatch` path
         ' catches this, so the exception reaches the caller.
         .Price = CDec(objESCAgreement.ContractAmount)
         .StartDate = objESCAgreement.BeginDate
         ' Any inactive local agreement is sent as cancelled. There is no other mapping.
         .Status = IIf(objESCAgreement.Active, Fizz.Agreement.StatusEnum.active, Fizz.Agreement.StatusEnum.cancelled)
         .VisitCount = 0
      End With
      If (Not Me.m_objFizz.AgreementPost(oFizzAgreement)) Then
         Me.m_szErrorDescription = Me.m_objFizz.ErrorDescription
      Else
         Return oFizzAgreement
      End If
      Return Nothing
   End Function

#End Region

#Region "Visit Creation"

   ''' <summary>
   ''' The three public wrappers differ only in the status passed on. Only the completed status also
   ''' records the given date as `CompletedOn`.
   ''' </summary>
   Public Function CompleteVisit(ByVal szDispatch As String, ByVal dtDate As Date) As FizzProcessResult
      Return Me.UpdateVisitStatus(szDispatch, Fizz.Visit.StatusEnum.completed, dtDate)
   End Function

   Public Function CancelVisit(ByVal szDispatch As String, ByVal dtDate As Date) As FizzProcessResult
      Return Me.UpdateVisitStatus(szDispatch, Fizz.Visit.StatusEnum.cancelled, dtDate)
   End Function

   Public Function ActivateVisit(ByVal szDispatch As String, ByVal dtDate As Date) As FizzProcessResult
      Return Me.UpdateVisitStatus(szDispatch, Fizz.Visit.StatusEnum.active, dtDate)
   End Function

   ''' <summary>
   ''' Reloads the dispatch to recompute the schedule, then fetches the remote visit by querying
   ''' `VisitList` with the dispatch number that `CreateVisit` stored as its `FizzID`. It sets
   ''' status and schedule, clears `Tentative` and posts the visit again. If the dispatch fails to
   ''' load, the visit is still updated but keeps its old schedule.
   ''' </summary>
   Private Function UpdateVisitStatus(ByVal szDispatch As String, ByVal eStatus As Fizz.Visit.StatusEnum, ByVal dtDate As Date) As FizzProcessResult
      Dim result As New FizzProcessResult
      Try
         Dim dtStartTime As Date = Nothing
         Dim dblTechTime As Double = 0
         Dim objDispatch As New DispatchRecord
         With objDispatch
            .SetConnection(Me.m_objProperties.ConnectionObject)
            .SetProperties(Me.m_objProperties)
            If (Not .Load(szDispatch)) Then
               Me.m_szErrorDescription = .ErrorDescription
            Else
               ' A dispatch with no first technician makes the next line throw. The outer Catch
               ' turns that into the `Result` text.
               Dim oTech As DispatchTech = objDispatch.Techs(0)
               dtStartTime = oTech.TruePromisedDate
               Try
                  ' Joins the promised date with the promised time string, read as local time. If
                  ' the parse fails, the start keeps the promised date as loaded.
                  dtStartTime = Date.Parse(dtStartTime.ToShortDateString & " " & oTech.TruePromisedTime, Nothing, Globalization.DateTimeStyles.AssumeLocal)
               Catch ex As Exception

               End Try
               dblTechTime = oTech.TechTime
            End If
         End With
         ' If `VisitList` returns Nothing, `Result` stays empty. If it returns an empty list,
         ' `Result` takes whatever error text is currently stored.
         Dim lstVisit As List(Of Fizz.Visit) = Me.m_objFizz.VisitList(szDispatch, "", "", 1)
         If (lstVisit IsNot Nothing) Then
            If (lstVisit.Count > 0) Then
               With lstVisit(0)
                  .Status = eStatus
                  If (eStatus = Fizz.Visit.StatusEnum.completed) Then
                     .CompletedOn = dtDate
                  End If
                  .Tentative = False
                  ' A Date compared with Nothing tests against its minimum value, so the schedule
                  ' is only rewritten when a start time was loaded above.
                  If (dtStartTime <> Nothing) Then
                     ' `TechTime` is taken as minutes. For example, a 9:00 start with 90 gives an
                     ' end of 10:30.
                     .ScheduledEnd = dtStartTime.AddMinutes(dblTechTime)
                     .ScheduledStart = dtStartTime
                  End If
                  result.VisitFizzID = .FizzID
                  result.VisitID = .ID
                  result.AgreementID = .AgreementID
                  If (Me.m_objFizz.VisitPost(lstVisit(0))) Then
                     result.Result = "SUCCESS"
                  Else
                     Me.m_szErrorDescription = Me.m_objFizz.ErrorDescription
                     result.Result = Me.m_szErrorDescription
                  End If
               End With
            Else
               result.Result = Me.m_szErrorDescription
            End If
         End If

      Catch ex As Exception
         Me.m_szErrorDescription = ex.Message
         result.Result = Me.m_szErrorDescription
      End Try
      Return result
   End Function

   ''' <summary>
   ''' Creates the remote visit for a dispatch's first technician, holding the dispatch lock around
   ''' the post. On success it flags the dispatch and saves it. The lock is released on both the
   ''' success and the failed-post paths.
   ''' </summary>
   Private Function CreateVisit(ByVal objAgreement As Fizz.Agreement, ByVal objDispatch As DispatchRecord) As Fizz.Visit
      Dim oTech As DispatchTech = objDispatch.Techs(0)
      If (oTech IsNot Nothing) Then
         objDispatch.LockDispatch()
         Dim dtDate As Date
         dtDate = oTech.TruePromisedDate
         ' Declared without a type, so it holds `TechTime` as Object and `AddMinutes` converts it
         ' at run time.
         Dim dblMinutes
         Try
            ' Same date-and-time join as in `UpdateVisitStatus`, but without the local-time style.
            ' A parse failure keeps the promised date alone.
            dtDate = Date.Parse(dtDate.ToShortDateString & " " & oTech.TruePromisedTime)
         Catch ex As Exception

         End Try
         dblMinutes = oTech.TechTime
         Dim objFizzVisit As New Fizz.Visit
         With objFizzVisit
            .AgreementID = objAgreement.ID
            ' The dispatch number is the link `UpdateVisitStatus` later uses to find this visit.
            .FizzID = objDispatch.Dispatch
            .ScheduledEnd = dtDate.AddMinutes(dblMinutes)
            .ScheduledStart = dtDate
            .Status = Fizz.Visit.StatusEnum.active
            ' New visits start tentative and active. Any later status update through
            ' `UpdateVisitStatus` sets `Tentative` to False.
            .Tentative = True
         End With
         If Not Me.m_objFizz.VisitPost(objFizzVisit) Then
            Me.m_szErrorDescription = Me.m_objFizz.ErrorDescription
            objFizzVisit = Nothing
         Else
            ' The flag is saved only after a successful post, so a failed post leaves the dispatch
            ' record unchanged apart from the lock cycle.
            objDispatch.ServFreqFlag = True
            objDispatch.Save()
         End If
         objDispatch.UnlockDispatch()
         Return objFizzVisit
      Else
         ' Reached when the dispatch has no first technician. No lock is taken on this path.
         Me.m_szErrorDescription = "Invalid Dispatch Counter"
      End If
      Return Nothing
   End Function

#End Region

   ''' <summary>
   ''' Sends the message to the trace listeners as an error or as information, depending on
   ''' `bError`.
   ''' </summary>
   Private Sub LogMessage(ByVal szMessage As String, ByVal bError As Boolean)
      If (bError) Then
         Diagnostics.Trace.TraceError(szMessage)
      Else
         Diagnostics.Trace.TraceInformation(szMessage)
      End If
   End Sub
End Class

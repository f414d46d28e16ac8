Option Compare Binary
Option Explicit On

Imports System.Xml
Imports System.Xml.Linq
Imports System.Text
Imports System.Net
Imports System.IO
Class Fizz
    ''' <summary>
    ''' Base address for every request; it is typed Object and reaches the URL through
    ''' StringBuilder.Append, which uses its text form. Every path appended after it begins with
    ''' "/", so a base that already ends in "/" produces a doubled slash.
    ''' </summary>
    Private m_URL As Object = "http://sandbox.servicefrequency.com/fizz"
    ''' <summary>
    ''' Sent on every request as the token query value; it is appended as is, without URL escaping,
    ''' so any characters that need escaping must already be escaped.
    ''' </summary>
    Private m_Token As String = "YOUR_API_TOKEN"
    ''' <summary>
    ''' Message from the most recent failed list or post call, shared by all of them; an empty
    ''' string means the last such call stored no error.
    ''' </summary>
    Private m_Err As String = ""

    ''' <summary>
    ''' Any object whose text form is the service base address; a change takes effect on the next
    ''' request because each method reads m_URL when it builds its URL.
    ''' </summary>
    Public Property URL As Object
        Get
            Return m_URL
        End Get
        Set(ByVal value As Object)
            m_URL = value
        End Set
    End Property

    ''' <summary>
    ''' The token is read afresh by every request, so changing it affects only later calls.
    ''' </summary>
    Public Property Token As String
        Get
            Return m_Token
        End Get
        Set(ByVal value As String)
            m_Token = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the last stored error, but first replaces any message containing "(404) Not Found"
    ''' with a hint to check the website URL. The replacement is written back into m_Err, so
    ''' repeated calls return the hint. Such a message commonly comes from HTTPGet, whose caught
    ''' WebException message carries that text.
    ''' </summary>
    Public Function ErrorDescription() As String
        If m_Err.Contains("(404) Not Found") Then
            m_Err = "Unable to communicate with ServieFrequency. Please confirm Website URL in System Setup"
        End If
        Return m_Err
    End Function
    ''' <summary>
    ''' Writes to System.Diagnostics.Trace, so output appears only where trace listeners are
    ''' configured; the post methods use it to record each request URL and any failure.
    ''' </summary>
    Private Sub LogMessage(ByVal szMessage As String, ByVal bError As Boolean)
        If bError Then
            Trace.TraceError(szMessage)
        Else
            Trace.TraceInformation(szMessage)
        End If
    End Sub

#Region "GET Methods"
    ''' <summary>
    ''' Returns a page of customers. Optionally filter by ID
    ''' </summary>
    Public Overridable Function CustomerList(Optional ByVal fizzID As String = "", Optional ByVal page As Integer = 1) As List(Of Customer)
        ' Every exception, including a response body that is not XML, lands in the Catch and gives
        ' Nothing with m_Err set. A successful request whose root has no customer children gives
        ' an empty list instead, and CustomerPost relies on that difference: Nothing means the
        ' lookup failed, empty means no match.
        Try
            m_Err = String.Empty
            ' A fresh helper per call, so its Result and error text belong only to this request.
            Dim http As New HTTP
            Dim sbURL As New StringBuilder
            Dim list As List(Of Customer)
            Dim xmlc As XElement
            ' With page 2 and fizzID "A 1" the URL becomes base + "/customers.xml?token=" + token
            ' + "&page=2&fizzid=A%201"; with an empty fizzID the fizzid pair is left out.
            sbURL.Append(m_URL)
            sbURL.Append("/customers.xml?token=")
            sbURL.Append(m_Token)
            sbURL.Append("&page=" & page.ToString)
            ' Add appends the filter only for a non-empty value and escapes it with
            ' Uri.EscapeDataString; because the URL already ends with the page pair, it inserts
            ' "&" first.
            http.Add(sbURL, "fizzid", fizzID)
            If http.HTTPGet(sbURL.ToString) Then
                list = New List(Of Customer)
                ' Only direct children of the response root named customer are read, in document
                ' order; other elements are ignored.
                Dim xml As XElement = XElement.Parse(http.Result)
                For Each xmlc In xml.Elements("customer")
                    Dim cm As New Customer
                    ' The element is turned back into text and fed to the Customer XML setter,
                    ' which copies the known child elements into fields and leaves fields for
                    ' absent elements at their empty defaults.
                    cm.XML = xmlc.ToString
                    list.Add(cm)
                Next
                Return list
            Else
                ' A GET that did not end in status 200 copies the helper's error text and falls
                ' through to Return Nothing.
                m_Err = http.ErrorDescription
            End If

        Catch e As Exception
            m_Err = e.Message
        End Try
        ' Reached only after a failed request or an exception, so Nothing is paired with whatever
        ' message was stored in m_Err.
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns a page of addresses. Optionally filter by ID
    ''' </summary>
    Public Overridable Function AddressList(Optional ByVal fizzid As String = "", Optional ByVal customerID As String = "", Optional ByVal addressID As String = "", Optional ByVal page As Integer = 1) As List(Of Address)
        ' Passing Nothing for either ID string makes .Length raise an exception, which the Catch
        ' turns into a Nothing result with the exception message in m_Err.
        Try
            m_Err = String.Empty
            Dim http As New HTTP
            Dim sbURL As New StringBuilder
            Dim list As List(Of Address)
            Dim xmlc As XElement
            sbURL.Append(m_URL)
            sbURL.Append("/")
            ' The address ID takes priority over the customer ID: ("7", "") gives
            ' "customers/7/addresses.xml", ("7", "3") and ("", "3") both give "addresses/3.xml",
            ' and ("", "") gives the plain "addresses.xml" collection.
            If customerID.Length = 0 And addressID.Length = 0 Then
                sbURL.Append("addresses.xml")
            ElseIf addressID.Length > 0 Then
                sbURL.Append("addresses/")
                sbURL.Append(addressID)
                sbURL.Append(".xml")
            Else
                sbURL.Append("customers/")
                sbURL.Append(customerID)
                sbURL.Append("/addresses.xml")
            End If
            ' The token and page follow whichever path was chosen, so even the single-address path
            ' carries a page number.
            sbURL.Append("?token=")
            sbURL.Append(m_Token)
            sbURL.Append("&page=" & page.ToString)
            ' The fizzid filter combines with any of the three paths; AddressPost calls this with
            ' only fizzid set, so its lookup uses the plain collection path.
            http.Add(sbURL, "fizzid", fizzid)
            If http.HTTPGet(sbURL.ToString) Then
                list = New List(Of Address)
                Dim xml As XElement = XElement.Parse(http.Result)
                ' Whatever path was chosen, only children of the response root named address
                ' become entries, so the result is a list even for a single-ID request.
                For Each xmlc In xml.Elements("address")
                    Dim cm As New Address
                    cm.XML = xmlc.ToString
                    list.Add(cm)
                Next
                Return list
            Else
                m_Err = http.ErrorDescription
            End If

        Catch e As Exception
            m_Err = e.Message
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns a page of agreements. Optionally filter by ID
    ''' </summary>
    Public Overridable Function AgreementList(Optional ByVal fizzid As String = "", Optional ByVal customerID As String = "", Optional ByVal agreementID As String = "", Optional ByVal page As Integer = 1) As List(Of Agreement)
        ' Same pattern as AddressList, with the agreement ID taking priority over the customer ID
        ' when picking the path, and the same Nothing-versus-empty-list result.
        Try
            m_Err = String.Empty
            Dim http As New HTTP
            Dim sbURL As New StringBuilder
            Dim list As List(Of Agreement)
            Dim xmlc As XElement
            sbURL.Append(m_URL)
            sbURL.Append("/")
            ' Example: customerID "7" alone gives "customers/7/agreements.xml"; any non-empty
            ' agreementID such as "9" gives "agreements/9.xml" whatever customerID holds.
            If customerID.Length = 0 And agreementID.Length = 0 Then
                sbURL.Append("agreements.xml")
            ElseIf agreementID.Length > 0 Then
                sbURL.Append("agreements/")
                sbURL.Append(agreementID)
                sbURL.Append(".xml")
            Else
                sbURL.Append("customers/")
                sbURL.Append(customerID)
                sbURL.Append("/agreements.xml")
            End If
            sbURL.Append("?token=")
            sbURL.Append(m_Token)
            sbURL.Append("&page=" & page.ToString)
            http.Add(sbURL, "fizzid", fizzid)
            If http.HTTPGet(sbURL.ToString) Then
                list = New List(Of Agreement)
                Dim xml As XElement = XElement.Parse(http.Result)
                ' Each agreement child is loaded through the Agreement XML setter, which converts
                ' price, dates and counts from text.
                For Each xmlc In xml.Elements("agreement")
                    Dim cm As New Agreement
                    cm.XML = xmlc.ToString
                    list.Add(cm)
                Next
                Return list
            Else
                m_Err = http.ErrorDescription
            End If

        Catch e As Exception
            m_Err = e.Message
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns a page of visits. Optionally filter by ID
    ''' </summary>
    Public Overridable Function VisitList(Optional ByVal fizzid As String = "", Optional ByVal agreementID As String = "", Optional ByVal visitID As String = "", Optional ByVal page As Integer = 1) As List(Of Visit)
        ' Visits hang off agreements rather than customers: the visit ID wins, then the agreement
        ' ID, then the plain visits collection, and the fizzid filter is added on top of any of
        ' them.
        Try
            m_Err = String.Empty
            Dim http As New HTTP
            Dim sbURL As New StringBuilder
            Dim list As List(Of Visit)
            Dim xmlc As XElement
            sbURL.Append(m_URL)
            sbURL.Append("/")
            ' Example: agreementID "4" with no visitID gives "agreements/4/visits.xml"; visitID
            ' "12" gives "visits/12.xml" whether or not agreementID is set.
            If agreementID.Length = 0 And visitID.Length = 0 Then
                sbURL.Append("visits.xml")
            ElseIf visitID.Length > 0 Then
                sbURL.Append("visits/")
                sbURL.Append(visitID)
                sbURL.Append(".xml")
            Else
                sbURL.Append("agreements/")
                sbURL.Append(agreementID)
                sbURL.Append("/visits.xml")
            End If
            sbURL.Append("?token=")
            sbURL.Append(m_Token)
            sbURL.Append("&page=" & page.ToString)
            http.Add(sbURL, "fizzid", fizzid)
            If http.HTTPGet(sbURL.ToString) Then
                list = New List(Of Visit)
                Dim xml As XElement = XElement.Parse(http.Result)
                ' Each visit child is loaded through the Visit XML setter, which parses its dates
                ' and keeps tentative and status as text.
                For Each xmlc In xml.Elements("visit")
                    Dim cm As New Visit
                    cm.XML = xmlc.ToString
                    list.Add(cm)
                Next
                Return list
            Else
                m_Err = http.ErrorDescription
            End If

        Catch e As Exception
            m_Err = e.Message
        End Try
        Return Nothing
    End Function

#End Region

#Region "POST Methods"
    ''' <summary>
    ''' Creates or updates a customer on the server, keyed by FizzID rather than by ID; on success
    ''' the server's reply is loaded into the caller's object. With an empty FizzID no filter is
    ''' sent, so the lookup returns the first unfiltered page and any record on it turns this into
    ''' an update of that record.
    ''' </summary>
    Public Function CustomerPost(ByRef CustomerObject As Customer) As Boolean
        Try
            m_Err = String.Empty
            ' The lookup reads only page 1 of matches and clears m_Err again; a failed lookup
            ' leaves its own message there.
            Dim list = CustomerList(CustomerObject.FizzID)
            ' When the lookup failed, the block is skipped and the method ends at Return False
            ' with the lookup's error still in m_Err.
            If list IsNot Nothing Then
                ' No match means create; one or more matches means update, and only the first
                ' match is used.
                Dim bNew As Boolean = CBool(IIf(list.Count = 0, True, False))
                Dim sbURL As New StringBuilder
                ' Serialized before the request; the body includes the object's own id and fizzid
                ' elements as they stand.
                Dim stream As String = CustomerObject.XML
                sbURL.Append(m_URL)
                ' Example: a match whose ID is "55" gives base + "/customers/55.xml?token=" +
                ' token; with no match the body goes to base + "/customers.xml?token=" + token.
                ' The update target is the matched record's server ID, not CustomerObject.ID.
                If bNew Then
                    sbURL.Append("/customers.xml?token=")
                Else
                    sbURL.Append("/customers/")
                    sbURL.Append(list.Item(0).ID)
                    sbURL.Append(".xml?token=")
                End If
                sbURL.Append(m_Token)
                Dim http As New HTTP
                Dim bRetVal As Boolean = False
                ' POST creates and PUT updates; each outcome is logged after the request returns,
                ' with the full request URL.
                If bNew Then
                    bRetVal = http.HTTPPost(sbURL.ToString, stream)
                    LogMessage("Customer Post:HTTPPost:" & sbURL.ToString, False)
                Else
                    bRetVal = http.HTTPPut(sbURL.ToString, stream)
                    LogMessage("Customer Post:HTTPPut:" & sbURL.ToString, False)
                End If
                ' On failure the helper's error text, either the joined server error list or an
                ' exception or status message, is stored and traced as an error.
                If Not bRetVal Then
                    m_Err = http.ErrorDescription
                    LogMessage("Customer Post Error:" & m_Err, True)
                Else
                    ' The reply body replaces the object's fields through the XML setter, so
                    ' values the server filled in, such as id, come back to the caller. A reply
                    ' that is not XML throws here, and the Catch then reports False even though
                    ' the request itself returned status 200.
                    CustomerObject.XML = http.Result
                End If
                Return bRetVal
            End If
        Catch e As Exception
            m_Err = e.Message
        End Try
        ' Reached after a failed lookup or an exception; the only True result comes from a
        ' successful POST or PUT.
        Return False
    End Function

    ''' <summary>
    ''' Same create-or-update flow as CustomerPost, but here a failed lookup returns False at once.
    ''' The lookup filters by FizzID alone, so an empty FizzID makes the first unfiltered page of
    ''' addresses decide between create and update.
    ''' </summary>
    Public Function AddressPost(ByRef AddressObject As Address) As Boolean
        Try
            m_Err = String.Empty
            Dim list = AddressList(AddressObject.FizzID)
            If list Is Nothing Then Return False
            Dim bNew As Boolean = CBool(IIf(list.Count = 0, True, False))
            Dim sbURL As New StringBuilder
            Dim stream As String = AddressObject.XML
            sbURL.Append(m_URL)
            ' New addresses are created under their customer, so CustomerID supplies the parent
            ' path segment: CustomerID "7" gives "/customers/7/addresses.xml", and an empty one
            ' yields "/customers//addresses.xml". Updates go to "/addresses/" plus the first
            ' match's ID.
            If bNew Then
                sbURL.Append("/customers/")
                sbURL.Append(AddressObject.CustomerID)
                sbURL.Append("/addresses.xml?token=")
            Else
                sbURL.Append("/addresses/")
                sbURL.Append(list.Item(0).ID)
                sbURL.Append(".xml?token=")
            End If
            sbURL.Append(m_Token)
            Dim http As New HTTP
            Dim bRetVal As Boolean = False
            If bNew Then
                bRetVal = http.HTTPPost(sbURL.ToString, stream)
                LogMessage("Address Post:HTTPPost:" & sbURL.ToString, False)
            Else
                bRetVal = http.HTTPPut(sbURL.ToString, stream)
                LogMessage("Address Post:HTTPPut:" & sbURL.ToString, False)
            End If
            If Not bRetVal Then
                m_Err = http.ErrorDescription
                LogMessage("Address Post Error:" & m_Err, True)
            Else
                ' On success the reply overwrites the caller's fields, including any id the server
                ' assigned.
                AddressObject.XML = http.Result
            End If
            Return bRetVal
        Catch e As Exception
            m_Err = e.Message
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Same flow as AddressPost: FizzID lookup, then POST under the customer given by CustomerID or
    ''' PUT to the first match's agreement path.
    ''' </summary>
    Public Function AgreementPost(ByRef AgreementObject As Agreement) As Boolean
        Try
            m_Err = String.Empty
            Dim list = AgreementList(AgreementObject.FizzID)
            If list Is Nothing Then Return False
            Dim bNew As Boolean = CBool(IIf(list.Count = 0, True, False))
            Dim sbURL As New StringBuilder
            Dim stream As String = AgreementObject.XML
            sbURL.Append(m_URL)
            ' Example: CustomerID "7" with no match posts to "/customers/7/agreements.xml"; a
            ' match with ID "9" is updated at "/agreements/9.xml".
            If bNew Then
                sbURL.Append("/customers/")
                sbURL.Append(AgreementObject.CustomerID)
                sbURL.Append("/agreements.xml?token=")
            Else
                sbURL.Append("/agreements/")
                sbURL.Append(list.Item(0).ID)
                sbURL.Append(".xml?token=")
            End If
            sbURL.Append(m_Token)
            Dim http As New HTTP
            Dim bRetVal As Boolean = False
            If bNew Then
                bRetVal = http.HTTPPost(sbURL.ToString, stream)
                LogMessage("Agreement Post:HTTPPost:" & sbURL.ToString, False)
            Else
                bRetVal = http.HTTPPut(sbURL.ToString, stream)
                LogMessage("Agreement Post:HTTPPut:" & sbURL.ToString, False)
            End If
            If Not bRetVal Then
                m_Err = http.ErrorDescription
                LogMessage("Agreement Post Error:" & m_Err, True)
            Else
                AgreementObject.XML = http.Result
            End If
            Return bRetVal
        Catch e As Exception
            m_Err = e.Message
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Same flow again, except that new visits are created under an agreement, so AgreementID
    ''' rather than CustomerID provides the parent path segment.
    ''' </summary>
    Public Function VisitPost(ByRef VisitObject As Visit) As Boolean
        Try
            m_Err = String.Empty
            Dim list = VisitList(VisitObject.FizzID)
            If list Is Nothing Then Return False
            Dim bNew As Boolean = CBool(IIf(list.Count = 0, True, False))
            Dim sbURL As New StringBuilder
            Dim stream As String = VisitObject.XML
            sbURL.Append(m_URL)
            ' Example: AgreementID "4" with no match posts to "/agreements/4/visits.xml"; a match
            ' with ID "12" is updated at "/visits/12.xml".
            If bNew Then
                sbURL.Append("/agreements/")
                sbURL.Append(VisitObject.AgreementID)
                sbURL.Append("/visits.xml?token=")
            Else
                sbURL.Append("/visits/")
                sbURL.Append(list.Item(0).ID)
                sbURL.Append(".xml?token=")
            End If
            sbURL.Append(m_Token)
            Dim http As New HTTP
            Dim bRetVal As Boolean = False
            If bNew Then
                bRetVal = http.HTTPPost(sbURL.ToString, stream)
                LogMessage("Visit Post:HTTPPost:" & sbURL.ToString, False)
            Else
                bRetVal = http.HTTPPut(sbURL.ToString, stream)
                LogMessage("Visit Post:HTTPPut:" & sbURL.ToString, False)
            End If
            If Not bRetVal Then
                m_Err = http.ErrorDescription
                LogMessage("Visit Post Error:" & m_Err, True)
            Else
                VisitObject.XML = http.Result
            End If
            Return bRetVal
        Catch e As Exception
            m_Err = e.Message
        End Try
        Return False
    End Function

#End Region

    ''' <summary>
    ''' Returns a UTC time format. Either string.empty or something like 2010-03-11T19:08:37Z
    ''' </summary>
    Public Shared Function FormatedDate(ByVal d As Date) As String
        ' Date = Nothing compares against Date.MinValue, the value every unset date field starts
        ' with, so unset dates are sent as empty elements. Other values go through XmlConvert in
        ' Utc mode, which converts local and unspecified times to UTC and appends "Z". IIf
        ' evaluates both branches, so the conversion also runs for the unset value.
        Return CStr(IIf(d = Nothing, "", XmlConvert.ToString(d, System.Xml.XmlDateTimeSerializationMode.Utc)))
    End Function

#Region "Persisted Objects"
    ''' <summary>
    ''' Holds one customer's fields as text. Every field starts as an empty string, so the XML
    ''' getter emits all thirteen child elements even when unset, and the XML setter is the path by
    ''' which list and post replies reach the fields.
    ''' </summary>
    Public Class Customer
        Private m_ID As String = ""
        Private m_FizzID As String = ""
        Private m_AccountNumber As String = ""
        Private m_CompanyName As String = ""
        Private m_Email As String = ""
        Private m_FirstName As String = ""
        Private m_LastName As String = ""
        Private m_Phone1 As String = ""
        Private m_Phone2 As String = ""
        Private m_Phone3 As String = ""
        Private m_PhoneLabel1 As String = ""
        Private m_PhoneLabel2 As String = ""
        Private m_PhoneLabel3 As String = ""

        ''' <summary>
        ''' Format as xml string to send to fizz
        ''' VB.NET provides XML generation with XMLELEMENT
        ''' </summary>
        Public Property XML As String
            Get
                ' The XML literal's embedded expressions are inserted as text nodes, so characters
                ' such as "&" or "<" in a field are escaped automatically. The element names here
                ' must match the Case strings in the setter for a round trip to keep each field.
                Dim xe As XElement = _
                <customer>
                    <id><%= m_ID %></id>
                    <fizzid><%= m_FizzID %></fizzid>
                    <account-number><%= m_AccountNumber %></account-number>
                    <company-name><%= m_CompanyName %></company-name>
                    <email><%= m_Email %></email>
                    <first-name><%= m_FirstName %></first-name>
                    <last-name><%= m_LastName %></last-name>
                    <phone-1><%= m_Phone1 %></phone-1>
                    <phone-2><%= m_Phone2 %></phone-2>
                    <phone-3><%= m_Phone3 %></phone-3>
                    <phone-1-label><%= m_PhoneLabel1 %></phone-1-label>
                    <phone-2-label><%= m_PhoneLabel2 %></phone-2-label>
                    <phone-3-label><%= m_PhoneLabel3 %></phone-3-label>
                </customer>
                ' An XML declaration and a CRLF line break are prepended to the element text; this
                ' whole string is what the post methods send as the request body.
                Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & Chr(13) & Chr(10) & xe.ToString
            End Get
            Set(ByVal value As String)
                ' Only direct children of the parsed root are examined and matched by exact name;
                ' unknown elements are ignored and fields whose elements are absent keep their
                ' current values, so assigning partial XML merges into the object. Text that is
                ' not well-formed XML makes Parse throw.
                Dim xml As XElement = XElement.Parse(value)
                For Each item In xml.Elements
                    Select Case item.Name
                        Case "id"
                            m_ID = item.Value
                        Case "fizzid"
                            m_FizzID = item.Value
                        Case "account-number"
                            m_AccountNumber = item.Value
                        Case "company-name"
                            m_CompanyName = item.Value
                        Case "email"
                            m_Email = item.Value
                        Case "first-name"
                            m_FirstName = item.Value
                        Case "last-name"
                            m_LastName = item.Value
                        Case "phone-1"
                            m_Phone1 = item.Value
                        Case "phone-2"
                            m_Phone2 = item.Value
                        Case "phone-3"
                            m_Phone3 = item.Value
                        Case "phone-1-label"
                            m_PhoneLabel1 = item.Value
                        Case "phone-2-label"
                            m_PhoneLabel2 = item.Value
                        Case "phone-3-label"
                            m_PhoneLabel3 = item.Value
                    End Select
                Next
            End Set
        End Property
        ''' <summary>
        ''' Server-assigned ID; the post methods build update URLs from the ID of the record found
        ''' by FizzID, not from this value.
        ''' </summary>
        Public Property ID As String
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property
        ''' <summary>
        ''' Key used by CustomerPost to look up an existing record; it travels as the fizzid query
        ''' filter and in the body's fizzid element.
        ''' </summary>
        Public Property FizzID As String
            Get
                Return m_FizzID
            End Get
            Set(ByVal value As String)
                m_FizzID = value
            End Set
        End Property
        Public Property AccountNumber As String
            Get
                Return m_AccountNumber
            End Get
            Set(ByVal value As String)
                m_AccountNumber = value
            End Set
        End Property
        Public Property CompanyName As String
            Get
                Return m_CompanyName
            End Get
            Set(ByVal value As String)
                m_CompanyName = value
            End Set
        End Property
        Public Property Email As String
            Get
                Return m_Email
            End Get
            Set(ByVal value As String)
                m_Email = value
            End Set
        End Property
        Public Property FirstName As String
            Get
                Return m_FirstName
            End Get
            Set(ByVal value As String)
                m_FirstName = value
            End Set
        End Property
        Public Property LastName As String
            Get
                Return m_LastName
            End Get
            Set(ByVal value As String)
                m_LastName = value
            End Set
        End Property
        Public Property Phone1 As String
            Get
                Return m_Phone1
            End Get
            Set(ByVal value As String)
                m_Phone1 = value
            End Set
        End Property
        Public Property Phone2 As String
            Get
                Return m_Phone2
            End Get
            Set(ByVal value As String)
                m_Phone2 = value
            End Set
        End Property
        Public Property Phone3 As String
            Get
                Return m_Phone3
            End Get
            Set(ByVal value As String)
                m_Phone3 = value
            End Set
        End Property
        Public Property PhoneLabel1 As String
            Get
                Return m_PhoneLabel1
            End Get
            Set(ByVal value As String)
                m_PhoneLabel1 = value
            End Set
        End Property
        Public Property PhoneLabel2 As String
            Get
                Return m_PhoneLabel2
            End Get
            Set(ByVal value As String)
                m_PhoneLabel2 = value
            End Set
        End Property
        Public Property PhoneLabel3 As String
            Get
                Return m_PhoneLabel3
            End Get
            Set(ByVal value As String)
                m_PhoneLabel3 = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Holds one address as text; CustomerID links it to its customer and supplies the parent path
    ''' when AddressPost creates it.
    ''' </summary>
    Public Class Address
        Private m_ID As String = ""
        Private m_FizzID As String = ""
        Private m_CustomerID As String = ""
        Private m_Street As String = ""
        Private m_SecondLine As String = ""
        Private m_City As String = ""
        Private m_State As String = ""
        Private m_Zip As String = ""

        ''' <summary>
        ''' Format as xml string to send to fizz
        ''' VB.NET provides XML generation with XMLELEMENT
        ''' </summary>
        Public Property XML As String
            Get
                Dim xe As XElement = _
                <address>
                    <id><%= m_ID %></id>
                    <fizzid><%= m_FizzID %></fizzid>
                    <customer-id><%= m_CustomerID %></customer-id>
                    <street><%= m_Street %></street>
                    <second-line><%= m_SecondLine %></second-line>
                    <city><%= m_City %></city>
                    <state><%= m_State %></state>
                    <zip><%= m_Zip %></zip>
                </address>
                Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & Chr(13) & Chr(10) & xe.ToString
            End Get
            Set(ByVal value As String)
                ' Parsing follows the same rules as Customer: direct children only, exact names,
                ' absent elements leave fields untouched.
                Dim xml As XElement = XElement.Parse(value)
                For Each item In xml.Elements
                    Select Case item.Name
                        Case "id"
                            m_ID = item.Value
                        Case "fizzid"
                            m_FizzID = item.Value
                        Case "customer-id"
                            m_CustomerID = item.Value
                        Case "street"
                            m_Street = item.Value
                        Case "second-line"
                            m_SecondLine = item.Value
                        Case "city"
                            m_City = item.Value
                        Case "state"
                            m_State = item.Value
                        Case "zip"
                            m_Zip = item.Value
                    End Select
                Next
            End Set
        End Property

        Public Property ID As String
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property
        Public Property FizzID As String
            Get
                Return m_FizzID
            End Get
            Set(ByVal value As String)
                m_FizzID = value
            End Set
        End Property
        Public Property CustomerID() As String
            Get
                Return m_CustomerID
            End Get
            Set(ByVal value As String)
                m_CustomerID = value
            End Set
        End Property
        Public Property Street() As String
            Get
                Return m_Street
            End Get
            Set(ByVal value As String)
                m_Street = value
            End Set
        End Property
        Public Property SecondLine() As String
            Get
                Return m_SecondLine
            End Get
            Set(ByVal value As String)
                m_SecondLine = value
            End Set
        End Property
        Public Property City() As String
            Get
                Return m_City
            End Get
            Set(ByVal value As String)
                m_City = value
            End Set
        End Property
        Public Property State() As String
            Get
                Return m_State
            End Get
            Set(ByVal value As String)
                m_State = value
            End Set
        End Property
        Public Property Zip() As String
            Get
                Return m_Zip
            End Get
            Set(ByVal value As String)
                m_Zip = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one agreement. Unlike the other records it keeps typed values: price as Decimal, dates
    ''' as Date with Date.MinValue meaning unset, and counts as Integer, converting them to and from
    ''' text in the XML property.
    ''' </summary>
    Public Class Agreement
        Private m_ID As String = ""
        Private m_FizzID As String = ""
        Private m_CustomerID As String = ""
        Private m_AddressID As String = ""
        Private m_Price As Decimal
        ''' <summary>
        ''' Nothing for a Date is Date.MinValue, which FormatedDate turns into an empty element.
        ''' </summary>
        Private m_StartDate As Date = Nothing
        Private m_EndDate As Date = Nothing
        Private m_Kind As String = ""
        Private m_Status As String = ""
        Private m_VisitCount As Integer
        ''' <summary>
        ''' A new agreement reports 12 months per billing cycle until XML or the property sets
        ''' another value.
        ''' </summary>
        Private m_MonthsPerBillingCycle As Integer = 12
        Private m_AnnualVisitCount As Integer = 0

        ''' <summary>
        ''' Underlying values are active = 0 and cancelled = 1; the Status getter's numeric fallback
        ''' depends on these values.
        ''' </summary>
        Public Enum StatusEnum
            active
            cancelled
        End Enum

        ''' <summary>
        ''' Format as xml string to send to fizz
        ''' VB.NET provides XML generation with XMLELEMENT
        ''' </summary>
        Public Property XML As String
            Get
                ' Dates go through FormatedDate, so unset dates become empty elements and set ones
                ' UTC text; the integer fields are written with their default text form.
                Dim xe As XElement = _
                <agreement>
                    <id><%= m_ID %></id>
                    <fizzid><%= m_FizzID %></fizzid>
                    <customer-id><%= m_CustomerID %></customer-id>
                    <address-id><%= m_AddressID %></address-id>
                    <price><%= Format(m_Price, "N2") %></price>
                    <start-date><%= FormatedDate(m_StartDate) %></start-date>
                    <end-date><%= FormatedDate(m_EndDate) %></end-date>
                    <kind><%= m_Kind %></kind>
                    <status><%= m_Status %></status>
                    <visit-count><%= m_VisitCount %></visit-count>
                    <months-per-billing-cycle><%= m_MonthsPerBillingCycle %></months-per-billing-cycle>
                    <annual-visit-count><%= m_AnnualVisitCount %></annual-visit-count>
                </agreement>
                Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & Chr(13) & Chr(10) & xe.ToString
            End Get
            Set(ByVal value As String)
                Dim xml As XElement = XElement.Parse(value)
                For Each item In xml.Elements
                    Select Case item.Name
                        Case "id"
                            m_ID = item.Value
                        Case "fizzid"
                            m_FizzID = item.Value
                        Case "customer-id"
                            m_CustomerID = item.Value
                        Case "address-id"
                            m_AddressID = item.Value
                        Case "price"
                            ' Val reads the leading number with "." as decimal point whatever the
                            ' culture and ignores the rest: "19.99" gives 19.99, "1,234.50" gives
                            ' 1, and empty or non-numeric text gives 0.
                            m_Price = CDec(Val(item.Value))
                        Case "start-date"
                            ' TryParse uses the current culture and, for UTC text ending in "Z",
                            ' returns the equivalent local time; on failure, including an empty
                            ' element, the field ends as Date.MinValue, the unset value.
                            If Not Date.TryParse(item.Value, m_StartDate) Then m_StartDate = Nothing
                        Case "end-date"
                            If Not Date.TryParse(item.Value, m_EndDate) Then m_EndDate = Nothing
                        Case "kind"
                            m_Kind = item.Value
                        Case "status"
                            m_Status = item.Value
                        Case "visit-count"
                            ' Val followed by CInt tolerates empty or non-numeric text, giving 0;
                            ' CInt rounds halves to even, so "2.5" gives 2 and "3.5" gives 4.
                            m_VisitCount = CInt(Val(item.Value))
                        Case "months-per-billing-cycle"
                            m_MonthsPerBillingCycle = CInt(Val(item.Value))
                        Case "annual-visit-count"
                            m_AnnualVisitCount = CInt(Val(item.Value))
                    End Select
                Next
            End Set
        End Property
        Public Property ID As String
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property
        Public Property FizzID As String
            Get
                Return m_FizzID
            End Get
            Set(ByVal value As String)
                m_FizzID = value
            End Set
        End Property
        Public Property CustomerID() As String
            Get
                Return m_CustomerID
            End Get
            Set(ByVal value As String)
                m_CustomerID = value
            End Set
        End Property
        Public Property AddressID() As String
            Get
                Return m_AddressID
            End Get
            Set(ByVal value As String)
                m_AddressID = value
            End Set
        End Property
        Public Property Price As Decimal
            Get
                Return m_Price
            End Get
            Set(ByVal value As Decimal)
                m_Price = value
            End Set
        End Property
        Public Property StartDate As Date
            Get
                Return m_StartDate
            End Get
            Set(ByVal value As Date)
                m_StartDate = value
            End Set
        End Property
        Public Property EndDate As Date
            Get
                Return m_EndDate
            End Get
            Set(ByVal value As Date)
                m_EndDate = value
            End Set
        End Property
        Public Property Kind As String
            Get
                Return m_Kind
            End Get
            Set(ByVal value As String)
                m_Kind = value
            End Set
        End Property
        ''' <summary>
        ''' Maps the stored text to the enum. Any other text is passed to CInt, so "1" yields
        ''' cancelled, while empty text, which a new agreement starts with, or other non-numeric
        ''' text raises InvalidCastException.
        ''' </summary>
        Public Property Status() As StatusEnum
            Get
                Select Case m_Status
                    Case "active"
                        Return StatusEnum.active
                    Case "cancelled"
                        Return StatusEnum.cancelled
                    Case Else
                        Return CInt(m_Status)
                End Select
            End Get
            Set(ByVal value As StatusEnum)
                ' Only the two defined values change the stored text; any other number cast to
                ' StatusEnum leaves m_Status as it was.
                Select Case value
                    Case StatusEnum.active
                        m_Status = "active"
                    Case StatusEnum.cancelled
                        m_Status = "cancelled"
                End Select
            End Set
        End Property
        ''' <summary>
        ''' Stored as Integer but exposed as text: the getter returns for example "3", and the
        ''' setter's CInt rounds "3.5" to 4 and throws on empty or non-numeric text, unlike the XML
        ''' setter's Val.
        ''' </summary>
        Public Property VisitCount() As String
            Get
                Return CStr(m_VisitCount)
            End Get
            Set(ByVal value As String)
                m_VisitCount = CInt(value)
            End Set
        End Property
        Public Property MonthsPerBillingCycle() As Integer
            Get
                Return m_MonthsPerBillingCycle
            End Get
            Set(ByVal value As Integer)
                m_MonthsPerBillingCycle = value
            End Set
        End Property
        Public Property AnnualVisitCount() As Integer
            Get
                Return m_AnnualVisitCount
            End Get
            Set(ByVal value As Integer)
                m_AnnualVisitCount = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Holds one visit, keeping tentative and status as the exact text sent and received and the
    ''' three times as Date values with Date.MinValue meaning unset.
    ''' </summary>
    Public Class Visit
        Private m_ID As String = ""
        Private m_FizzID As String = ""
        Private m_AgreementID As String = ""
        Private m_ScheduledStart As Date = Nothing
        Private m_ScheduledEnd As Date = Nothing
        ''' <summary>
        ''' Tentative is stored as text; a new visit starts as tentative.
        ''' </summary>
        Private m_Tentative As String = "true"
        Private m_CompletedOn As Date = Nothing
        Private m_Status As String = ""


        ''' <summary>
        ''' Format as xml string to send to fizz
        ''' VB.NET provides XML generation with XMLELEMENT
        ''' </summary>
        Public Property XML As String
            Get
                ' The three time elements use FormatedDate, and tentative is written exactly as
                ' stored, normally "true" or "false".
                Dim xe As XElement = _
                <visit>
                    <id><%= m_ID %></id>
                    <fizzid><%= m_FizzID %></fizzid>
                    <agreement-id><%= m_AgreementID %></agreement-id>
                    <scheduled-start><%= FormatedDate(m_ScheduledStart) %></scheduled-start>
                    <scheduled-end><%= FormatedDate(m_ScheduledEnd) %></scheduled-end>
                    <tentative><%= m_Tentative %></tentative>
                    <completed-on><%= FormatedDate(m_CompletedOn) %></completed-on>
                    <status><%= m_Status %></status>
                </visit>
                Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & Chr(13) & Chr(10) & xe.ToString
            End Get
            Set(ByVal value As String)
                Dim xml As XElement = XElement.Parse(value)
                For Each item In xml.Elements
                    Select Case item.Name
                        Case "id"
                            m_ID = item.Value
                        Case "fizzid"
                            m_FizzID = item.Value
                        Case "agreement-id"
                            m_AgreementID = item.Value
                        Case "scheduled-start"
                            ' Same date rules as Agreement: current-culture parsing, UTC text
                            ' becomes local time, and unparseable or empty text leaves
                            ' Date.MinValue.
                            If Not Date.TryParse(item.Value, m_ScheduledStart) Then m_ScheduledStart = Nothing
                        Case "scheduled-end"
                            If Not Date.TryParse(item.Value, m_ScheduledEnd) Then m_ScheduledEnd = Nothing
                        Case "tentative"
                            ' Kept verbatim, so whatever casing the server sends is preserved; the
                            ' Tentative property treats only exact "true" as True.
                            m_Tentative = item.Value
                        Case "completed-on"
                            If Not Date.TryParse(item.Value, m_CompletedOn) Then m_CompletedOn = Nothing
                        Case "status"
                            m_Status = item.Value
                    End Select
                Next
            End Set
        End Property
        ''' <summary>
        ''' Underlying values are active = 0, cancelled = 1 and completed = 2.
        ''' </summary>
        Public Enum StatusEnum
            active
            cancelled
            completed
        End Enum
        Public Property ID As String
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property
        Public Property FizzID As String
            Get
                Return m_FizzID
            End Get
            Set(ByVal value As String)
                m_FizzID = value
            End Set
        End Property
        Public Property AgreementID() As String
            Get
                Return m_AgreementID
            End Get
            Set(ByVal value As String)
                m_AgreementID = value
            End Set
        End Property
        Public Property ScheduledStart() As Date
            Get
                Return m_ScheduledStart
            End Get
            Set(ByVal value As Date)
                m_ScheduledStart = value
            End Set
        End Property
        Public Property ScheduledEnd As Date
            Get
                Return m_ScheduledEnd
            End Get
            Set(ByVal value As Date)
                m_ScheduledEnd = value
            End Set
        End Property
        ''' <summary>
        ''' The comparison is case-sensitive under Option Compare Binary, so "True" or "1" read as
        ''' False; the setter writes lowercase text.
        ''' </summary>
        Public Property Tentative As Boolean
            Get
                If m_Tentative = "true" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    m_Tentative = "true"
                Else
                    m_Tentative = "false"
                End If
            End Set
        End Property
        Public Property CompletedOn As Date
            Get
                Return m_CompletedOn
            End Get
            Set(ByVal value As Date)
                m_CompletedOn = value
            End Set
        End Property
        ''' <summary>
        ''' Same mapping as Agreement.Status with a third value: unknown numeric text goes through
        ''' CInt, so "2" gives completed, and empty or other non-numeric text raises
        ''' InvalidCastException.
        ''' </summary>
        Public Property Status() As StatusEnum
            Get
                Select Case m_Status
                    Case "active"
                        Return StatusEnum.active
                    Case "cancelled"
                        Return StatusEnum.cancelled
                    Case "completed"
                        Return StatusEnum.completed
                    Case Else
                        Return CInt(m_Status)
                End Select
            End Get
            Set(ByVal value As StatusEnum)
                ' Values outside the three members leave the stored text unchanged.
                Select Case value
                    Case StatusEnum.active
                        m_Status = "active"
                    Case StatusEnum.cancelled
                        m_Status = "cancelled"
                    Case StatusEnum.completed
                        m_Status = "completed"
                End Select
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Holds an id, fizzid, issue text, log text and a percent-complete integer, serialized under a
    ''' root element named visit; its setter accepts any root name because it reads only the
    ''' children.
    ''' </summary>
    Public Class Sync
        Private m_ID As String = ""
        Private m_FizzID As String = ""
        Private m_szIssues As String = ""
        Private m_szLog As String = ""
        Private m_iPercentComplete As Integer = 0

        ''' <summary>
        ''' Format as xml string to send to fizz
        ''' VB.NET provides XML generation with XMLELEMENT
        ''' </summary>
        Public Property XML As String
            Get
                Dim xe As XElement = _
                <visit>
                    <id><%= m_ID %></id>
                    <fizzid><%= m_FizzID %></fizzid>
                    <issues><%= m_szIssues %></issues>
                    <log><%= m_szLog %></log>
                    <percent-complete><%= m_iPercentComplete.ToString %></percent-complete>
                </visit>
                Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & Chr(13) & Chr(10) & xe.ToString
            End Get
            Set(ByVal value As String)
                Dim xml As XElement = XElement.Parse(value)
                For Each item In xml.Elements
                    Select Case item.Name
                        Case "id"
                            m_ID = item.Value
                        Case "fizzid"
                            m_FizzID = item.Value
                        Case "issues"
                            m_szIssues = item.Value
                        Case "log"
                            m_szLog = item.Value
                        Case "percent-complete"
                            ' Unlike the Val-based parsing in Agreement, CInt throws on empty or
                            ' non-numeric text and the exception leaves the setter; "42" gives 42
                            ' and "42.5" gives 42.
                            m_iPercentComplete = CInt(item.Value)
                    End Select
                Next
            End Set
        End Property
        Public Property ID As String
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property
        Public Property FizzID As String
            Get
                Return m_FizzID
            End Get
            Set(ByVal value As String)
                m_FizzID = value
            End Set
        End Property
        Public Property Issues() As String
            Get
                Return m_szIssues
            End Get
            Set(ByVal value As String)
                m_szIssues = value
            End Set
        End Property
        Public Property Log As String
            Get
                Return m_szLog
            End Get
            Set(ByVal value As String)
                m_szLog = value
            End Set
        End Property
    End Class

#End Region

#Region "HTTP Class"
    ''' <summary>
    ''' Performs one HTTP request and keeps its outcome. Result holds the response body after a True
    ''' return and ErrorDescription the message after a False one; neither is cleared by a later
    ''' call on the same instance, and Fizz creates a new instance for each request.
    ''' </summary>
    Friend Class HTTP
        Private m_Err As String = ""
        Private m_Result As String = ""
        Public ReadOnly Property ErrorDescription() As String
            Get
                Return m_Err
            End Get
        End Property
        Public ReadOnly Property Result() As String
            Get
                Return m_Result
            End Get
        End Property
        ''' <summary>
        ''' Sends szContent as a text/xml PUT and returns True only for status 200, storing the body
        ''' in Result. Any other status that does not throw returns False with the status
        ''' description. DefaultCredentials offers the current process's Windows credentials if the
        ''' server asks for authentication.
        ''' </summary>
        Public Function HTTPPut(ByVal szURL As String, ByVal szContent As String) As Boolean
            Try
                Dim Request As WebRequest
                Dim Response As HttpWebResponse
                Dim Stream As Stream
                Request = WebRequest.Create(szURL)
                Request.Credentials = CredentialCache.DefaultCredentials
                Request.Method = "PUT"
                Request.ContentType = "text/xml"
                ' ContentLength is the character count; the ASCII writer emits one byte per
                ' character, writing "?" for characters outside ASCII, so the byte count matches.
                Request.ContentLength = szContent.Length
                Dim oStream As New StreamWriter(Request.GetRequestStream, System.Text.Encoding.ASCII)
                oStream.Write(szContent)
                ' Closing the writer flushes and closes the request stream, which must happen
                ' before GetResponse sends the request.
                oStream.Close()
                Try
                    Response = CType(Request.GetResponse(), HttpWebResponse)
                    If Response.StatusCode = HttpStatusCode.OK Then
                        Stream = Response.GetResponseStream()
                        Dim oSR As New StreamReader(Stream)
                        m_Result = oSR.ReadToEnd()
                        Return True
                    Else
                        m_Err = Response.StatusDescription
                        Return False
                    End If
                Catch wb As WebException
                    ' GetResponse throws WebException for error statuses such as 4xx and 5xx. The
                    ' error body is read and its child elements joined, so
                    ' <errors><error>A</error><error>B</error></errors> gives "A, B", and the
                    ' exception message is the fallback when nothing was found.
                    Response = CType(wb.Response, HttpWebResponse)
                    Stream = Response.GetResponseStream()
                    Dim oSR As New StreamReader(Stream)
                    m_Err = ErrorDescriptionFromXML(oSR.ReadToEnd)
                    If m_Err.Length = 0 Then m_Err = wb.Message
                    Return False
                Catch e As Exception
                    m_Err = e.Message
                    Return False
                End Try
            Catch se As Exception
                ' Catches failures before a response exists, such as an invalid URL or a failure
                ' while opening or writing the request stream.
                m_Err = se.Message
            End Try
            Return False
        End Function
        ''' <summary>
        ''' Identical to HTTPPut except for the POST method; Fizz uses it to create records.
        ''' </summary>
        Public Function HTTPPost(ByVal szURL As String, ByVal szContent As String) As Boolean
            Try
                Dim Request As WebRequest
                Dim Response As HttpWebResponse
                Dim Stream As Stream
                Request = WebRequest.Create(szURL)
                Request.Credentials = CredentialCache.DefaultCredentials
                Request.Method = "POST"
                Request.ContentType = "text/xml"
                Request.ContentLength = szContent.Length
                Dim oStream As New StreamWriter(Request.GetRequestStream, System.Text.Encoding.ASCII)
                oStream.Write(szContent)
                oStream.Close()
                Try
                    Response = CType(Request.GetResponse(), HttpWebResponse)
                    ' Only 200 counts as success; another 2xx status such as 201 returns False
                    ' with its status description.
                    If Response.StatusCode = HttpStatusCode.OK Then
                        Stream = Response.GetResponseStream()
                        Dim oSR As New StreamReader(Stream)
                        m_Result = oSR.ReadToEnd()
                        Return True
                    Else
                        m_Err = Response.StatusDescription
                        Return False
                    End If
                Catch wb As WebException
                    Response = CType(wb.Response, HttpWebResponse)
                    Stream = Response.GetResponseStream()
                    Dim oSR As New StreamReader(Stream)
                    m_Err = ErrorDescriptionFromXML(oSR.ReadToEnd)
                    If m_Err.Length = 0 Then m_Err = wb.Message
                    Return False
                Catch e As Exception
                    m_Err = e.Message
                    Return False
                End Try
            Catch se As Exception
                m_Err = se.Message
            End Try
            Return False
        End Function
        ''' <summary>
        ''' GETs szRequest and returns True only for status 200, leaving the body in Result. It has
        ''' no separate WebException handler, so an error status ends in the general Catch with the
        ''' exception's message, such as one containing "(404) Not Found" that Fizz.ErrorDescription
        ''' rewrites.
        ''' </summary>
        Public Function HTTPGet(ByVal szRequest As String) As Boolean
            Try
                Dim Request As WebRequest
                Dim Response As HttpWebResponse
                Dim Stream As Stream
                Request = WebRequest.Create(szRequest)
                Request.Credentials = CredentialCache.DefaultCredentials
                Response = CType(Request.GetResponse(), HttpWebResponse)
                If Response.StatusCode = HttpStatusCode.OK Then
                    Stream = Response.GetResponseStream()
                    Dim oSR As New StreamReader(Stream)
                    m_Result = oSR.ReadToEnd()
                    Return True
                Else
                    m_Err = Response.StatusDescription
                    Return False
                End If
            Catch se As Exception
                m_Err = se.Message
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Appends Field=Value to a URL under construction, escaping Value with
        ''' Uri.EscapeDataString; an empty Value adds nothing. The builder must hold at least one
        ''' character, because its last character is read to decide whether a separator is needed.
        ''' </summary>
        Public Sub Add(ByRef sz As StringBuilder, ByVal Field As String, ByVal Value As String)
            If Value.Length > 0 Then
                ' Example: "...?page=1" plus ("fizzid", "a b") becomes "...?page=1&fizzid=a%20b",
                ' while a URL ending in "?" or "&" gets no extra separator.
                Dim c As String = sz.ToString(sz.Length - 1, 1)
                If Not (c = "?" Or c = "&") Then
                    sz.Append("&")
                End If
                sz.Append(Field)
                sz.Append("=")
                sz.Append(System.Uri.EscapeDataString(Value))
            End If
        End Sub

        ''' <summary>
        ''' parse the XML <errors><error>...</error><error>...</error>...</errors>
        ''' return the values separated by ', '
        ''' </summary>
        Private Function ErrorDescriptionFromXML(ByVal xml As String) As String
            ' Joins the text values of every child of the root, whatever their names, with ", ".
            ' Text that is not XML, including an empty body, is swallowed by the empty Catch and
            ' gives an empty string, which makes the callers fall back to the exception message.
            Dim sb As New StringBuilder
            Try
                Dim xe As XElement = XElement.Parse(xml)
                For Each item In xe.Elements
                    ' The separator goes before every value except the first.
                    If sb.Length > 0 Then
                        sb.Append(", ")
                    End If
                    sb.Append(item.Value)
                Next
            Catch
            End Try
            Return sb.ToString
        End Function
    End Class
#End Region

End Class

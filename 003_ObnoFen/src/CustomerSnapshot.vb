' Builds a flat, serializable copy of a customer record: the billing address, the service
' location, the location's contacts, several settings and, on request, the list of agreement
' numbers. FromCustomerRecord copies the fields from the customer record and an optional separate
' billing location into a new snapshot. LoadAgreements is a separate step that queries ServAgr for
' the customer and location and replaces the Agreements list.
Imports System.ComponentModel

<Serializable()>
Public Class CustomerSnapshot
    ''' <summary>
    ''' DefaultValue is metadata read by designers and serializers; it does not initialize the
    ''' fields, which start as Nothing.
    ''' </summary>
    <Serializable()> Structure LocationStruct
        <DefaultValue("")> Public LocName As String
        <DefaultValue("")> Public LocNo As String
        <DefaultValue("")> Public Add1 As String
        <DefaultValue("")> Public Add2 As String
        <DefaultValue("")> Public City As String
        <DefaultValue("")> Public State As String
        <DefaultValue("")> Public Zip As String
        <DefaultValue("")> Public Zone As String
        <DefaultValue("")> Public Notes As String
    End Structure
    <Serializable()> Structure ContactStruct
        <DefaultValue("")> Public Name As String
        <DefaultValue("")> Public Phone As String
    End Structure
    <Serializable()> Structure SettingsStruct
        Public Sort As String
        Public DefPriority As String
        Public TaxCode As String
        Public RequirePO As Boolean
        Public Terms As String
        Public CreditRate As String
    End Structure

    Public Agreements As New List(Of String)
    Public BillingInfo As LocationStruct
    Public LocationInfo As LocationStruct
    ''' <summary>
    ''' Unlike Agreements, Contacts is Nothing on a new snapshot until FromCustomerRecord assigns a
    ''' list.
    ''' </summary>
    Public Contacts As List(Of ContactStruct)
    Public Settings As SettingsStruct

    Public Shared Function FromCustomerRecord(ByVal o As CustomerRecord, Optional ByVal bl As Location = Nothing) As CustomerSnapshot
        ' build billing location record from passed location or customer record
        Dim objBillingInfo As New LocationStruct
        ' The separate billing location is used only when it is given and has a name; otherwise
        ' billing comes from the customer record itself. LocNo, Zone and Notes are never set for
        ' billing.
        If bl IsNot Nothing AndAlso Not String.IsNullOrEmpty(bl.LocName) Then
            objBillingInfo.LocName = bl.LocName
            objBillingInfo.Add1 = bl.Add1
            objBillingInfo.Add2 = bl.Add2
            objBillingInfo.City = bl.City
            objBillingInfo.State = bl.State
            objBillingInfo.Zip = bl.Zip
        Else
            ' Trim removes the joining space when a part is empty: FirstName "" and LastName
            ' "Smith" gives "Smith".
            objBillingInfo.LocName = (o.FirstName & " " & o.LastName).Trim
            objBillingInfo.Add1 = o.Add1
            objBillingInfo.Add2 = o.Add2
            objBillingInfo.City = o.City
            objBillingInfo.State = o.State
            objBillingInfo.Zip = o.Zip
        End If

        ' build location collection
        Dim objLocationInfo As New LocationStruct
        objLocationInfo.LocNo = o.Location.LocNo
        objLocationInfo.LocName = o.Location.LocName
        objLocationInfo.Add1 = o.Location.Add1
        objLocationInfo.Add2 = o.Location.Add2
        objLocationInfo.City = o.Location.City
        objLocationInfo.State = o.Location.State
        objLocationInfo.Zip = o.Location.Zip
        objLocationInfo.Zone = o.Location.Zone
        objLocationInfo.Notes = o.Location.Notes

        ' build contact list
        Dim objContacts As New List(Of ContactStruct)
        ' Only Name and Phone are copied from each contact.
        For Each c As Contact In o.Location.Contacts
            Dim objContact As New ContactStruct
            objContact.Name = c.Name
            objContact.Phone = c.Phone
            objContacts.Add(objContact)
        Next

        ' build settings
        Dim objSettings As New SettingsStruct
        objSettings.DefPriority = o.DefPriority
        objSettings.Sort = o.Sort
        objSettings.TaxCode = o.Location.TaxCode
        objSettings.RequirePO = (o.RequirePO = True)
        objSettings.Terms = o.Terms
        objSettings.CreditRate = o.CreditRate

        ' build snapshot
        Dim snapshot As New CustomerSnapshot
        With snapshot
            .BillingInfo = objBillingInfo
            .LocationInfo = objLocationInfo
            .Contacts = objContacts
            .Settings = objSettings
        End With

        ' return to caller
        Return snapshot
    End Function

    ''' <summary>
    ''' Fills Agreements with the agreement numbers for one customer and location, in ascending
    ''' AgrmtNo order.
    ''' </summary>
    Public Sub LoadAgreements(ByVal objProperties As ESCProperties, ByVal szCustNo As String, ByVal szLocNo As String)

        ' build query
        Dim szSQL As New System.Text.StringBuilder("SELECT AgrmtNo FROM [ServAgr] WHERE CustNo='")
        ' Each single quote is doubled so it stays inside the SQL literal; O'Neil is sent as
        ' O''Neil.
        szSQL.Append(Replace(szCustNo, "'", "''"))
        szSQL.Append("' AND LocNo='")
        szSQL.Append(Replace(szLocNo, "'", "''"))
        szSQL.Append("' ORDER BY AgrmtNo")
        ' run query
        Dim rs As New SolveTia.Recordset
        With rs
            .Open(szSQL.ToString, objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            ' The list is cleared only after Open succeeds, so a failed query leaves the previous
            ' agreements in place.
            Agreements.Clear()
            While Not .EOF
                Agreements.Add(CStr(.Fields("AgrmtNo").Value))
                .MoveNext()
            End While
            .Close()
        End With
    End Sub

End Class

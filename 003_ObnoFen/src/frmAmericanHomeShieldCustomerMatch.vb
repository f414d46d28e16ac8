''' <summary>
''' Opened by AmericanHomeShield when a work order's customer could not be matched by address and
''' phone: the user finds the customer (customer search, started with the work order's name) or
''' makes a new one from the work order. OK leaves CustNo and LocNo on DispatchXML; Skip leaves them
''' empty, and the caller then rejects the message.
''' </summary>
Public Class frmAmericanHomeShieldCustomerMatch

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As ESCProperties
    Private m_objDispatchXML As clsAmericanHomeShieldDispatchXML
    ''' <summary>
    ''' The chosen customer and location stay empty until Find or New succeeds; OK copies them to
    ''' DispatchXML.
    ''' </summary>
    Private m_szCustNo As String = ""
    Private m_szLocNo As String = ""

    ''' <summary>
    ''' The connection, properties and DispatchXML setters must all be called before the form is
    ''' shown, because Load, Find, New and ShowMatch read them.
    ''' </summary>
    Public WriteOnly Property ConnectionObject() As SolveTia.DatabaseConnection
        Set(ByVal Value As SolveTia.DatabaseConnection)
            m_Conn = Value
        End Set
    End Property

    Public WriteOnly Property PropertiesObject() As ESCProperties
        Set(ByVal Value As ESCProperties)
            m_Prop = Value
        End Set
    End Property

    Public WriteOnly Property DispatchXML() As clsAmericanHomeShieldDispatchXML
        Set(ByVal Value As clsAmericanHomeShieldDispatchXML)
            m_objDispatchXML = Value
        End Set
    End Property

    Private Sub frmAmericanHomeShieldCustomerMatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If m_objDispatchXML Is Nothing Then Return
        With m_objDispatchXML
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("Dispatch " & .Dispatch & "   Contract " & .ContractID)
            sb.AppendLine(.CustomerName & If(.ContactName.Length > 0, " (" & .ContactName & ")", ""))
            sb.AppendLine(.Address1)
            If .Address2.Length > 0 Then sb.AppendLine(.Address2)
            sb.AppendLine(.City & ", " & .State & " " & .Zip)
            For i As Integer = 0 To .CustomerPhoneCount - 1
                sb.AppendLine(.CustomerPhoneLabel(i) & " " & .CustomerPhone(i))
            Next
            For i As Integer = 0 To .LocationPhoneCount - 1
                sb.AppendLine(.LocationPhoneLabel(i) & " " & .LocationPhone(i))
            Next
            tbWorkOrder.Text = sb.ToString
        End With
        ' Nothing has been chosen yet, so this shows "(none)" and leaves OK disabled.
        ShowMatch()
    End Sub

    ''' <summary>The customer search, started with the work order's customer name.</summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim objSearch As ICustSearch = New CustSearch
        If m_objDispatchXML IsNot Nothing Then objSearch.SetSearch(m_objDispatchXML.CustomerName)
        If objSearch.Show(m_Conn, m_Prop) AndAlso objSearch.CustomerNumber.Length > 0 Then
            m_szCustNo = objSearch.CustomerNumber
            ' If the search returns a customer but no location, "00001" is assumed; ShowMatch then
            ' checks that this location really exists.
            m_szLocNo = If(objSearch.LocationNumber.Length > 0, objSearch.LocationNumber, "00001")
            ShowMatch()
        End If
    End Sub

    ''' <summary>A customer with one location made from the work order's name, address and phones.</summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        If m_objDispatchXML Is Nothing Then Return
        Dim objCust As New CustomerRecord
        objCust.SetProperties(m_Prop)
        ' The record is cleared before the work order's values are copied in.
        objCust.Clear()
        With m_objDispatchXML
            objCust.LastName = .CustomerName
            objCust.Add1 = .Address1
            objCust.Add2 = .Address2
            objCust.City = .City
            objCust.State = .State
            objCust.Zip = .Zip
            If .CustomerPhoneCount > 0 Then
                ' Only the first customer phone is copied, and its label is copied only when the
                ' work order has at least one label.
                objCust.Phone1 = FormatPhone(m_Prop, .CustomerPhone(0))
                If .CustomerPhoneLabelCount > 0 Then objCust.lblPhone1 = .CustomerPhoneLabel(0)
            End If
            ' The price code is always "A"; terms, priority, tax code and labor rate come from the
            ' system defaults.
            objCust.PriceCode = "A"
            objCust.Terms = m_Prop.ValueStr(RENBEDORPropertiesBase.eProperties.propDefTerms)
            objCust.DefPriority = m_Prop.ValueStr(RENBEDORPropertiesBase.eProperties.propDefPriority)
            Dim objLoc As Location = CType(objCust.Location, Location)
            objLoc.LocName = .CustomerName
            objLoc.Add1 = .Address1
            objLoc.Add2 = .Address2
            objLoc.City = .City
            objLoc.State = .State
            objLoc.Zip = .Zip
            objLoc.TaxCode = m_Prop.ValueStr(RENBEDORPropertiesBase.eProperties.propDefTaxCode)
            objLoc.LaborID = m_Prop.ValueStr(RENBEDORPropertiesBase.eProperties.propDefLaborRate)
            ' The first location phone and the contact name go on the location's first contact.
            If .LocationPhoneCount > 0 Then objLoc.Contacts(0).Phone = FormatPhone(m_Prop, .LocationPhone(0))
            If .ContactName.Length > 0 Then objLoc.Contacts(0).Name = .ContactName
            objLoc.Notes = .CustomerNotes
        End With
        Dim objCounter As ICounters = New Counters
        objCounter.SetConnection(m_Conn)
        ' The customer number is taken from the counters before Save; if Save fails, the error is
        ' shown and the current match is left unchanged.
        objCust.Customer = objCounter.GetNextNumber("Customer", "Customer", "CustNo")
        If objCust.Save() Then
            m_szCustNo = objCust.Customer
            ' The location number is read back from the saved record, not chosen here.
            m_szLocNo = objCust.Location.LocNo
            ShowMatch()
        Else
            ShowMessageBox(objCust.ErrorDescription, MsgBoxStyle.Exclamation, "New customer")
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' OK is reachable only after ShowMatch has enabled it, which means the customer and
        ' location were found.
        m_objDispatchXML.CustNo = m_szCustNo
        m_objDispatchXML.LocNo = m_szLocNo
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>The chosen customer and location, read back through the customer record.</summary>
    Private Sub ShowMatch()
        ' OK is disabled first, so every path that does not find the match leaves it off.
        cmdOK.Enabled = False
        If m_szCustNo.Length = 0 Then
            tbMatch.Text = "(none)"
            Return
        End If
        Dim objCust As New CustomerRecord
        objCust.SetProperties(m_Prop)
        ' The customer must load and the location must be found; the text below reads
        ' objCust.Location only after FindLocation succeeds.
        If objCust.Load(m_szCustNo) AndAlso objCust.Locations.FindLocation(m_szLocNo) Then
            tbMatch.Text = m_szCustNo & "  " & Trim(objCust.FirstName & " " & objCust.LastName) & vbCrLf & _
                           m_szLocNo & "  " & objCust.Location.LocName & ", " & objCust.Location.Add1 & ", " & objCust.Location.City
            cmdOK.Enabled = True
        Else
            ' A match that is not found leaves OK disabled, so it cannot be passed back.
            tbMatch.Text = "Customer " & m_szCustNo & " location " & m_szLocNo & " was not found."
        End If
    End Sub

End Class

' Prints or emails a purchase order or vendor credit through PrintPOForm, using the
' PurchaseOrderObject and VendorObject that must be assigned first. PrintPO sends the form
' straight to print. EmailPO renders it to a PDF in the application data folder and picks
' recipients from the vendor location's contacts or the vendor record. It then shows an email
' dialog and, when the mail is sent, appends a log row to the EmailPO table. The PDF is deleted
' afterwards.
Imports SolveTia.CustomEnums

Public Class PurchaseOrderPrintEmail
    Inherits SolveTia.ObjectBase

    Private m_PurchaseOrder As PurchaseOrder
    Private m_Vendor As VendorRecord

    Public Property PurchaseOrderObject() As PurchaseOrder
        Get
            PurchaseOrderObject = m_PurchaseOrder
        End Get
        Set(ByVal value As PurchaseOrder)
            m_PurchaseOrder = value
        End Set
    End Property

    Public Property VendorObject() As VendorRecord
        Get
            VendorObject = m_Vendor
        End Get
        Set(ByVal value As VendorRecord)
            m_Vendor = value
        End Set
    End Property

    Public Sub PrintPO()

        Dim objPOPrint As New PrintPOForm
        Dim szType As String = ""

        ' The transaction type sets the title passed to Print; any other type leaves the title
        ' empty.
        Select Case PurchaseOrderObject.HeaderTransType
            Case IPurchaseOrder.TransType.ePurchaseOrder
                szType = "Purchase Order"

            Case IPurchaseOrder.TransType.eVendorCredit
                szType = "Vendor Credit"

        End Select


        With objPOPrint
            .SetConnectionObject(m_objProperties.ConnectionObject)
            .SetLogonName(m_LogonName)
            .SetPropertiesObject(m_objProperties)
            .PO = PurchaseOrderObject
            .Vendor = VendorObject

            Dim objRS As New SolveTia.Recordset

            'This code is necessary because the relation between PieceParts and PurchaseOrder 
            '  objects is LOADFRAME
            objRS.Open("SELECT * FROM [PO] WHERE [PO] = '" & SQLStr(PurchaseOrderObject.HeaderPO) & "'", m_objProperties.ConnectionObject)

            ' Print errors are only shown to the user; PrintPO gives the caller no success or
            ' failure result.
            If .Print("", "Purchase Order", 1, szType) = False Then
                ShowMessageBox("Error printing purchase order: " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If

            objRS.Close()
        End With

    End Sub

    Public Sub EmailPO()

        Dim szToAddress As String = ""
        Dim objLocation As VendorLocation
        ' The location is found by the PO's vendor location ID. With no location, the vendor's
        ' email is used. Otherwise the first contact with a non-empty email is used, falling back
        ' to the vendor's email.
        objLocation = m_Vendor.Locations.ItemByID(m_PurchaseOrder.HeaderVendorLoc)
        If objLocation Is Nothing Then
            szToAddress = m_Vendor.Email
        Else
            For i As Integer = 0 To objLocation.Contacts.Count() - 1
                Dim objContact As Contact
                objContact = objLocation.Contacts(i)
                With objContact
                    If .Email.Length > 0 Then
                        szToAddress = .Email
                        Exit For
                    End If
                End With
            Next
            If szToAddress.Length = 0 Then
                szToAddress = m_Vendor.Email
            End If
        End If

        Dim szPO As String = m_PurchaseOrder.HeaderPO
        ' A numeric PO is parsed to Long to drop leading zeros; "000123" becomes "123", giving
        ' "Purchase Order 123.PDF". A non-numeric PO is kept as it is.
        If IsNumeric(szPO) = True Then
            szPO = Long.Parse(szPO).ToString
        End If

        Dim szType As String = ""

        ' The name is fixed per PO, so emailing the same PO again reuses the same path.
        Dim szAttachment As String = ApplicationDataPath() & "\" & "Purchase Order " & szPO & ".PDF"

        Select Case PurchaseOrderObject.HeaderTransType
            Case IPurchaseOrder.TransType.ePurchaseOrder
                szType = "Purchase Order"

            Case IPurchaseOrder.TransType.eVendorCredit
                szType = "Vendor Credit"

        End Select


        Dim objPOPrint As New PrintPOForm
        With objPOPrint
            .SetConnectionObject(m_objProperties.ConnectionObject)
            .SetLogonName(m_LogonName)
            .SetPropertiesObject(m_objProperties)
            .PO = PurchaseOrderObject
            .Vendor = VendorObject

            Dim objRS As New SolveTia.Recordset

            'This code is necessary because the relation between PieceParts and PurchaseOrder 
            '  objects is LOADFRAME
            objRS.Open("SELECT * FROM [PO] WHERE [PO] = '" & SQLStr(PurchaseOrderObject.HeaderPO) & "'", .ConnectionObject)

            ' The email step below runs only if a file exists at szAttachment after this call.
            If .Print("", "Purchase Order", 1, szType, False, szAttachment) = False Then
                ShowMessageBox("Error printing purchase order: " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If

            objRS.Close()
        End With


        ' If no PDF was produced, for example after a print error, no dialog is shown and nothing
        ' is logged.
        If Len(Dir(szAttachment, FileAttribute.Normal)) > 0 Then
            Dim objEmailSend As IEmailSend
            objEmailSend = New EmailSend

            ' only if contact specified has no email for to Address, then add all contacts with email address
            Dim objContact As Contact

            If objLocation IsNot Nothing Then
                With objLocation.Contacts
                    ' Only when the location has more than one contact with an email is each such
                    ' contact added as a To address, using "Name Email" trimmed as the display
                    ' text; otherwise only szToAddress is used.
                    If .EmailAddressCount > 1 Then
                        For i As Integer = 0 To .Count() - 1
                            objContact = .Item(i)
                            If objContact.Email.Length > 0 Then
                                objEmailSend.AddToAddress((objContact.Name & " " & objContact.Email).Trim, objContact.Email)
                            End If
                        Next
                    End If
                End With
            End If


            objEmailSend.LogonName = m_LogonName
            objEmailSend.SetConnection(m_objProperties.ConnectionObject)
            objEmailSend.SetProperties(m_objProperties)
            objEmailSend.SetSource("P")
            objEmailSend.AddAttachment(szAttachment)
            objEmailSend.SetToAddress(szToAddress)
            objEmailSend.SetFromAddress(m_objProperties.Value(ESCPropertiesBase.eProperties.propSMTPPOUser), m_objProperties.Value(ESCPropertiesBase.eProperties.propSMTPPOAddr))

            ' When the e-copy setting is on, the PO sender address receives a BCC copy.
            If m_objProperties.Value(ESCPropertiesBase.eProperties.propSendECopyBool) = True Then
                objEmailSend.SetBCCAddress(m_objProperties.Value(ESCPropertiesBase.eProperties.propSMTPPOAddr))
            End If

            objEmailSend.ShowDialog()
            If objEmailSend.EmailSent = True Then
                'Create a CRM log entry for the email
                Dim objRS As New SolveTia.Recordset
                ' The next counter is the highest existing counter plus one, or 1 for an empty
                ' table; a highest value of 41 gives 42.
                objRS.Open("SELECT TOP 1 [Counter] FROM EmailPO ORDER BY [Counter] DESC", m_objProperties.ConnectionObject)
                Dim lCounter As Integer
                If objRS.EOF = True Then
                    'First time an email sent for a purchase order, set counter to 1
                    lCounter = 1
                Else
                    'Increment the counter
                    lCounter = objRS.Fields("Counter").Value + 1
                End If
                objRS.Close()


                ' This query matches a counter not yet stored, so the recordset is used only to
                ' append the new row.
                objRS.Open("SELECT * FROM EmailPO WHERE [Counter] = " & lCounter, m_objProperties.ConnectionObject, 3, 3)
                objRS.AddNew()
                objRS.Fields("Counter").Value = lCounter
                objRS.Fields("Vendor").Value = PurchaseOrderObject.HeaderVendor
                ' The vendor name is the first name and company joined and trimmed, so an empty
                ' first name leaves no leading space.
                objRS.Fields("VenName").Value = (m_Vendor.FirstName & " " & m_Vendor.Company).Trim
                ' The logged address is whatever the email object reports after the dialog closes.
                objRS.Fields("Email").Value = objEmailSend.GetToAddress
                objRS.Fields("DateSent").Value = Now.Date
                ' Date and time are stored in separate fields, with the time in 24-hour format.
                objRS.Fields("TimeSent").Value = Format(Now, "HH:mm:ss")
                objRS.Fields("SentBy").Value = m_LogonName
                objRS.Fields("PO").Value = PurchaseOrderObject.HeaderPO
                objRS.Update()
                objRS.Close()
                objRS = Nothing
            End If
            objEmailSend.Dispose()
            objEmailSend = Nothing

            Try
                ' The temporary PDF is removed whether or not the mail was sent; a failed delete
                ' is ignored and leaves the file in place.
                Kill(szAttachment)

            Catch excp As Exception
                ' didn't delete temp file
            End Try

        End If
    End Sub


End Class

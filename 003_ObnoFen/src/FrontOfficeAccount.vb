''' <summary>
''' Reads and changes the web login held on one customer location: the password, whether it is
''' enabled, and the admin flag stored in the first character of the location's Security string.
''' Load fills CustNo, LocNo, Email, IsEnabled and IsAdmin. CommitAction sends an eAction to a
''' handler. Every handler reloads the customer and location from CustNo and LocNo, so those fields
''' must hold the right values first. Password and admin changes all end in UpdatePassword, which
''' rewrites Password and Security together and saves the locations.
''' </summary>
<XmlObjectTransfer.Request("FrontOfficeAccountRequest")> _
<XmlObjectTransfer.Response("FrontOfficeAccountResponse")> _
Public Class FrontOfficeAccount
    Inherits ObjectBase

    Public CustNo As String
    Public LocNo As String
    Public Email As String
    Public IsEnabled As Boolean
    Public IsAdmin As Boolean

    <XmlObjectTransfer.SelectMethod()> _
    Public Function Load(ByVal CustNo As String, ByVal LocNo As String) As Boolean
        Dim objCustomer As New CustomerRecord
        objCustomer.SetProperties(m_objProperties)
        ' The checks short-circuit left to right. The last test rejects the case where
        ' FindLocation succeeds but leaves a current location whose number differs from LocNo. On
        ' any failure the customer record's error description becomes ErrorMessage.
        If objCustomer.Load(CustNo) = False OrElse objCustomer.Locations.LoadLocations = False OrElse objCustomer.Locations.FindLocation(LocNo) = False OrElse objCustomer.Location.LocNo <> LocNo Then
            'Failed to find the customer / location
            ErrorMessage = objCustomer.ErrorDescription
            Return False
        End If
        With objCustomer
            Me.CustNo = .Customer
            Me.LocNo = .Location.LocNo
            ' Only the first contact of the location supplies the email address.
            Me.Email = .Location.Contacts(0).Email
            ' An account counts as enabled when it has a non-empty password, so DisableUser works
            ' by storing an empty password.
            Me.IsEnabled = Not String.IsNullOrEmpty(.Location.Password)
            ' For example, Security "1000…" gives True, while "0100…" or an empty string gives
            ' False; Mid is 1-based, so this reads the first character.
            Me.IsAdmin = Not String.IsNullOrEmpty(.Location.Security) AndAlso Mid(.Location.Security, 1, 1) = "1"
        End With
        Return True
    End Function

    <XmlObjectTransfer.UpdateMethod()> _
    Public Function CommitAction(ByVal action As eAction)
        Select Case action
            Case eAction.GeneratePassword
                Return GeneratePassword()
            Case eAction.DisableUser
                Return UpdatePassword("")
            Case eAction.SendPassword
                Return SendPassword()
            Case eAction.SetAdmin
                Return ChangeIsAdmin(True)
            Case eAction.ResetAdmin
                Return ChangeIsAdmin(False)
            Case Else
                'Shouldn't really be here
                Return False
        End Select
    End Function
    Public Function GeneratePassword() As Boolean
        ' The standard GUID string starts with an 8-character hex group, so the first 7 characters
        ' are always hex digits with no hyphen.
        Dim szPassword As String = Guid.NewGuid.ToString
        szPassword = szPassword.Substring(0, 7)
        Return UpdatePassword(szPassword)
    End Function
    Public Function SendPassword() As Boolean
        Dim b As Boolean = False
        ' The sender address, subject and body template come from the shared properties on each
        ' call.
        Dim m_szSendAcctEmail As String = CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propSendAcctEmail))
        Dim m_szSendAcctSubj As String = CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propSendAcctSubj))
        Dim m_szSendAcctBody As String = CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propSendAcctBody))

        Dim objCustomer As New CustomerRecord
        objCustomer.SetProperties(m_objProperties)
        ' The customer is reloaded so the email carries the password as it is stored now, not a
        ' cached copy.
        If objCustomer.Load(CustNo) = False OrElse objCustomer.Locations.LoadLocations = False OrElse objCustomer.Locations.FindLocation(LocNo) = False OrElse objCustomer.Location.LocNo <> LocNo Then
            'Failed to find the customer / location
            ErrorMessage = objCustomer.ErrorDescription
            Return False
        End If
        ' Placeholders are replaced case-sensitively: <DATE> and <TIME> get the current local time
        ' in short formats, <USEREMAIL> gets the Email field, and <USERPASSWORD> gets the stored
        ' password.
        m_szSendAcctBody = m_szSendAcctBody.Replace("<DATE>", Format(Now(), "Short Date"))
        m_szSendAcctBody = m_szSendAcctBody.Replace("<TIME>", Format(Now(), "Short Time"))

        m_szSendAcctBody = m_szSendAcctBody.Replace("<USEREMAIL>", CStr(Email))
        m_szSendAcctBody = m_szSendAcctBody.Replace("<USERPASSWORD>", objCustomer.Location.Password)

        Dim objSMTP As SolveTia.ISMTP
        ' The StartTLS property chooses which SMTP implementation is used; the login method, SSL
        ' and StartTLS settings are then applied to whichever one was created.
        If m_objProperties.Value(ESCPropertiesBase.eProperties.propSMTPUseStartTLS) = True Then
            objSMTP = New SolveTia.SMTP
        Else
            objSMTP = New ObnoFen.SMTP
        End If
        objSMTP.LoginMethod = CInt(m_objProperties.Value(ESCPropertiesBase.eProperties.propSMTPLoginMethod))
        objSMTP.UseSSL = CBool(m_objProperties.Value(ESCPropertiesBase.eProperties.propSMTPUseSSL))
        objSMTP.UseStartTLS = CBool(m_objProperties.Value(ESCPropertiesBase.eProperties.propSMTPUseStartTLS))
        ' If Logon fails, b stays False and no ErrorMessage is set; only a failed Send records an
        ' error text.
        If objSMTP.Logon(CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propSMTPServer)), "", m_szSendAcctEmail, CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propSMTPServerUser)), CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propSMTPServerPW)), CInt(m_objProperties.Value(ESCPropertiesBase.eProperties.propSMTPPort))) Then
            objSMTP.AddRecipient(Email)
            objSMTP.Subject = m_szSendAcctSubj
            objSMTP.Message = m_szSendAcctBody
            b = objSMTP.Send
            If b = False Then
                ErrorMessage = "Email was not sent successfully.  The error returned was: " & objSMTP.ErrorDescription()
            End If
            ' Logoff runs after every send attempt, whether it succeeded or failed.
            objSMTP.Logoff()
        End If
        Return b
    End Function
    Private Function UpdatePassword(ByVal szPassword As String) As Boolean
        Dim b As Boolean = False

        Dim objCustomer As New CustomerRecord
        objCustomer.SetProperties(m_objProperties)
        If objCustomer.Load(CustNo) = False OrElse objCustomer.Locations.LoadLocations = False OrElse objCustomer.Locations.FindLocation(LocNo) = False OrElse objCustomer.Location.LocNo <> LocNo Then
            'Failed to find the customer / location
            ErrorMessage = objCustomer.ErrorDescription
            Return False
        End If
        With objCustomer.Location
            ' Disabling passes "" here, and the next Load then reports IsEnabled as False.
            .Password = szPassword
            ' Security is rebuilt from scratch: the first character mirrors the IsAdmin field and
            ' is followed by a fixed run of zeros, so every later flag position is cleared on each
            ' password or admin change.
            .Security = CStr(If(Me.IsAdmin, 1, 0)) & "0000000000000000000000000000000000000000000000000"
        End With
        ' The result of saving the locations is the method's result.
        b = objCustomer.Locations.SaveLocations()
        Return b
    End Function
    Private Function ChangeIsAdmin(ByVal bAdmin As Boolean) As Boolean
        Dim b As Boolean = False

        Dim objCustomer As New CustomerRecord
        objCustomer.SetProperties(m_objProperties)
        If objCustomer.Load(CustNo) = False OrElse objCustomer.Locations.LoadLocations = False OrElse objCustomer.Locations.FindLocation(LocNo) = False OrElse objCustomer.Location.LocNo <> LocNo Then
            'Failed to find the customer / location
            ErrorMessage = objCustomer.ErrorDescription
            Return False
        End If
        ' The field is set before UpdatePassword because UpdatePassword builds the Security string
        ' from IsAdmin.
        IsAdmin = bAdmin

        ' Passing the stored password back in leaves the password unchanged while Security is
        ' rewritten.
        b = UpdatePassword(objCustomer.Location.Password)
        Return b
    End Function

    Public Enum eAction
        GeneratePassword
        SendPassword
        DisableUser
        SetAdmin
        ResetAdmin
    End Enum
End Class

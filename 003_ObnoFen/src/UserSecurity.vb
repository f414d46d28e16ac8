' Loads and stores user accounts and each user's privilege list in a database, using recordsets
' over the connection held by the properties object. UserInfo reads one Users row by name and
' inserts or updates it, exposing the password to XML only in encrypted form. UserSecurity
' deserializes a privilege tree of groups, categories and items from an XML resource embedded in
' the assembly, and marks each item enabled or not for a given user. Save first runs Verify, which
' checks the technician link and license counts, then rewrites that user's UserLed rows inside one
' transaction. SetProperties must be called before Load, Save or Delete, because all three use the
' stored connection.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Reflection
Imports ObnoFen.XmlObjectTransfer
<System.Serializable()>
<Request("UserInfoRequest")>
<Response("UserInfoResponse")>
Public Class UserInfo
    Inherits ObjectBase

    Private m_szUser As String = ""
    ''' <summary>
    ''' Plain-text password as read from or written to the Password column; it reaches XML only
    ''' through PasswordEncrypted.
    ''' </summary>
    Private m_szPassword As String = ""
    ''' <summary>
    ''' Technician link kept in the TechID column; Verify refuses a user whose value here is empty
    ''' when a login-type privilege is checked.
    ''' </summary>
    Private m_szTechNo As String = ""


    Public Property User As String
        Get
            Return m_szUser
        End Get
        Set(ByVal value As String)
            m_szUser = value
        End Set
    End Property
    ''' <summary>
    ''' Excluded from XML so the plain value is never written out; PasswordEncrypted carries the
    ''' same field instead.
    ''' </summary>
    <XmlIgnoreAttribute>
    Public Property Password As String
        Get
            Return m_szPassword
        End Get
        Set(ByVal value As String)
            m_szPassword = value
        End Set
    End Property
    ''' <summary>
    ''' Recomputed on every read by encrypting the current plain password, and setting it decrypts
    ''' straight into that field, so Password and PasswordEncrypted always reflect one stored value.
    ''' </summary>
    Public Property PasswordEncrypted As String
        Get
            Dim objEncrypt As New EncryptStringEx
            Return objEncrypt.Encrypt(m_szPassword)
        End Get
        Set(ByVal value As String)
            Dim objEncrypt As New EncryptStringEx
            m_szPassword = objEncrypt.Decrypt(value)
        End Set
    End Property
    Public Property TechNo As String
        Get
            Return m_szTechNo
        End Get
        Set(ByVal value As String)
            m_szTechNo = value
        End Set
    End Property
    <SelectMethod()>
    Public Function Load(ByVal User As String) As Boolean
        Dim bRtn As Boolean = False
        Dim rs As New SolveTia.Recordset
        With rs
            .Open("SELECT * FROM [Users] WHERE [User] = '" & SQLStr(User) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If .EOF Then
                ErrorMessage = "User was " & User & " not found"
                bRtn = False
            Else
                m_szUser = .Fields("User").Value
                m_szPassword = .Fields("Password").Value
                m_szTechNo = .Fields("TechID").Value
                bRtn = True
            End If
            .Close()
        End With
        rs = Nothing
        Return bRtn
    End Function
    ''' <summary>
    ''' Insert-or-update keyed on the trimmed user name: the static, optimistic recordset lets one
    ''' query either add a row when nothing matches or edit the row it found. The trimmed name is
    ''' also the value stored. It returns True whenever no exception is raised.
    ''' </summary>
    Public Function Save() As Boolean

        Dim bRtn As Boolean = False
        Dim rs As New SolveTia.Recordset
        With rs
            .Open("SELECT * FROM [Users] WHERE [User] = '" & SQLStr(m_szUser.Trim()) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If .EOF Then
                .AddNew()
            Else
                .Edit()
            End If
            .Fields("User").Value = m_szUser.Trim()
            .Fields("Password").Value = m_szPassword
            .Fields("TechID").Value = m_szTechNo

            .Update()
            .Close()
            bRtn = True
        End With

        Return bRtn
    End Function
    <UpdateMethod()>
    Public Function SaveSafe(ByVal OldUser As String) As Boolean
        Dim bRtn As Boolean = True
        If String.IsNullOrEmpty(OldUser) = True Then
            Dim rs As New SolveTia.Recordset
            With rs
                .Open("SELECT * FROM [Users] WHERE [User] = '" & SQLStr(m_szUser) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If .EOF = False Then
                    ErrorMessage = "User name " & m_szUser & " already exists"
                    bRtn = False
                End If
                .Close()
            End With
        Else
            If OldUser <> m_szUser Then
                Throw New ApplicationException("Modification of user name is not allowed.")
            End If
        End If
        If bRtn = False Then Return False
        Return Save()
    End Function

End Class

''' <summary>
''' Carries one user's privilege tree between Load and Save. The properties object and the security
''' helper are marked NonSerialized, so they are not carried along when an instance is serialized.
''' </summary>
<Serializable()>
<Request("UserSecurityRequest")>
<Response("UserSecurityResponse")>
Public Class UserSecurity
    <NonSerialized()> Private m_objProperties As RENBEDORProperties = Nothing
    ''' <summary>
    ''' Privilege checker used by Load; SetProperties points it at the same connection as the
    ''' properties object.
    ''' </summary>
    <NonSerialized()> Private m_objSecurity As New Security
    Private m_szErrorMessage As String = ""
    ''' <summary>
    ''' Privilege tree. It stays Nothing until Load deserializes it or Groups is assigned, and
    ''' IsChecked, Verify and Save all walk it.
    ''' </summary>
    Private m_objGroups As clsGroups = Nothing
    <ErrorProperty()>
    Public ReadOnly Property ErrorMessage As String
        Get
            Return m_szErrorMessage
        End Get
    End Property
    <SetPropertiesMethod()>
    Public Sub SetProperties(ByRef objProperties As RENBEDORProperties)
        m_objProperties = objProperties
        m_objSecurity.ConnectionObject = objProperties.ConnectionObject
    End Sub
    ''' <summary>
    ''' The ticket the vendor's account service asks for. It is the vendor's own secret and these files
    ''' don't hold it, so the ticket is empty and the service refuses; the user counts then stay 0.
    ''' </summary>
    Private Function GetScCode() As String
        Return ""
    End Function

    ''' <summary>
    ''' The resource is looked up under the assembly's simple name, which is the text before the
    ''' first comma of FullName, with spaces changed to underscores. For example, a FullName
    ''' starting "My App, Version=" looks up "My_App.UserSecurity.xml". If no such resource exists,
    ''' GetManifestResourceStream returns Nothing.
    ''' </summary>
    Private Function LoadUserSecurityXML() As Stream
        Dim objAssy As [Assembly] = System.Reflection.Assembly.GetExecutingAssembly()
        Dim szAssyName As String = objAssy.FullName
        Dim iPos As Integer = InStr(szAssyName, ",")
        szAssyName = szAssyName.Substring(0, iPos - 1)
        szAssyName = szAssyName.Replace(" ", "_")
        Return objAssy.GetManifestResourceStream(szAssyName & ".UserSecurity.xml")

    End Function
    'Process. Deserialize and compare permission file to the user's default permissions
    <SelectMethod()>
    <SequenceType(ObnoFen.XmlObjectTransfer.SequenceTypes.InvokeSerialize)>
    Public Function Load(Optional ByVal szUser As String = "ADMIN") As Boolean

        ' Guards against a missing SetProperties call before any database or security work is
        ' attempted.
        If m_objProperties Is Nothing Then
            m_szErrorMessage = "Properties object not set"
            Return False
        End If

        ' The logon name must be set on the checker before CheckPrivilege is called in the loop
        ' below.
        m_objSecurity.LogonName = szUser
        Using permFile = XmlReader.Create(LoadUserSecurityXML())
            Dim xs As New XmlSerializer(GetType(clsGroups))
            ' Returns an error instead of throwing when the resource's root element is not the
            ' Groups root that clsGroups maps.
            If xs.CanDeserialize(permFile) = False Then
                m_szErrorMessage = "Unable to deserialize User Security embedded resource"
                Return False
            End If
            m_objGroups = xs.Deserialize(permFile)
        End Using
        ' Check to see if enabled if it's not the administrator  
        If szUser <> "ADMIN" Then
            ' Check the security with the server
            For Each oGroup As Group In Groups
                For Each oCategory As Category In oGroup.Categories
                    For Each oItem As Item In oCategory.Items
                        ' Each item's default from the resource's Enable attribute is replaced by
                        ' the checker's answer for this user. Only the exact upper-case name ADMIN
                        ' keeps the resource defaults.
                        oItem.IsEnabled = m_objSecurity.CheckPrivilege(oItem.Name, True)
                    Next
                Next
            Next

        End If

        Return True
    End Function
    'Process. Serialize the user security object to the database
    <UpdateMethod()>
    <SequenceType(ObnoFen.XmlObjectTransfer.SequenceTypes.DeserializeInvoke)>
    Public Function Save(ByVal szUser As String) As Boolean
        ' Verify can refuse the save, and its message becomes ErrorMessage. The tree written out
        ' is whatever m_objGroups holds at this moment, whether from Load or from the Groups
        ' setter.
        Dim szError As String = ""
        If Verify(szUser, szError) = False Then
            m_szErrorMessage = szError
            Return False
        End If
        Dim bRtn As Boolean = False

        ' Rows are stored under the trimmed, upper-cased name, so " bob" and "BOB" write the same
        ' UserLed rows; Verify above was given the name before this change.
        szUser = szUser.Trim().ToUpper()

        Dim objDB As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        ' Opening the transaction before the delete makes the delete and all inserts succeed or
        ' fail together.
        objDB.BeginTrans("", -1)

        Dim rs As New SolveTia.Recordset
        Try
            ' Deleting first turns the save into a full replace: afterwards the user has one row
            ' per enabled item, and the recordset opened next starts empty, so only AddNew is
            ' needed.
            objDB.Execute("DELETE FROM [UserLed] WHERE [User] = '" & SQLStr(szUser) & "'")
            With rs
                .Open("SELECT * FROM UserLed WHERE [User] = '" & SQLStr(szUser) & "'", objDB, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                ' Items are visited in tree order; an item name that appears twice and is enabled
                ' both times produces two rows.
                For Each oGroup As Group In m_objGroups
                    For Each oCategory As Category In oGroup.Categories
                        For Each oItem As Item In oCategory.Items
                            If oItem.IsEnabled = True Then
                                .AddNew()
                                .Fields("User").Value = szUser
                                .Fields("Privilege").Value = oItem.Name
                                .Update()
                            End If
                        Next
                    Next
                Next
                .Close()
            End With
            rs = Nothing
            objDB.CommitTrans()
            bRtn = True
        Catch ex As Exception
            ' A half-built AddNew row is discarded before the recordset is closed. The rollback
            ' then restores the rows deleted above, leaving UserLed as it was before the call.
            If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
                If rs.EOF = False Then
                    If rs.EditMode <> ADODB.EditModeEnum.adEditNone Then
                        rs.CancelUpdate()
                        rs.CancelBatch()
                    End If
                End If
                rs.Close()
            End If
            objDB.RollbackTrans()
            m_szErrorMessage = ex.Message
            bRtn = False
        End Try

        Return bRtn
    End Function
    <DeleteMethod()>
    Public Function Delete(ByVal szUser As String) As Boolean
        ' The case-insensitive comparison protects ADMIN in any letter case, unlike the exact
        ' comparison in Load.
        If szUser.ToUpper() = "ADMIN" Then
            m_szErrorMessage = "The ADMIN user can't be deleted"
            Return False
        End If

        ' Both deletes run as separate statements without a transaction. The method returns True
        ' once both have executed, even if no rows matched.
        m_objProperties.ConnectionObject.Execute("DELETE FROM [Users] WHERE [User] = '" & SQLStr(szUser) & "'")
        m_objProperties.ConnectionObject.Execute("DELETE FROM [UserLed] WHERE [User] = '" & SQLStr(szUser) & "'")
        Return True
    End Function
    ''' <summary>
    ''' Passes at once unless the front-office, laptop or mobile login privilege is enabled in the
    ''' current tree. When any of them is enabled, the user must exist in Users with a technician.
    ''' The license counts from the web service must also cover every holder of each checked
    ''' privilege, this user included.
    ''' </summary>
    Private Function Verify(ByVal szUser As String, Optional ByRef szError As String = "") As Boolean
        Dim bFO = IsChecked("RENBEDOR Front Office")
        Dim bMO As Boolean = IsChecked("Login as a laptop user")
        Dim bMW As Boolean = IsChecked("Login as a mobile user")
        If bFO = True Or bMO = True Or bMW = True Then
            Dim objUserInfo As New UserInfo
            objUserInfo.SetProperties(m_objProperties)
            If objUserInfo.Load(szUser) = False Then
                szError = objUserInfo.ErrorMessage
                Return False

            End If
            If String.IsNullOrEmpty(objUserInfo.TechNo) = True Then
                szError = "For the security options you selected you must associate this user to a technicians"
                Return False
            End If
            'Make sure they have enough users assigned to their account on the server
            Dim objLic As MainWebService.WebUserSettings120100 = Nothing
            Dim objMainWebSvc As New MainWebService.MainWebService120100

            ' Applies the application's proxy configuration to the web-service client before the
            ' call.
            SolveTia.Services.ProxySettings.InitProxySettings(objMainWebSvc)
            Dim iFOUsers As Integer = 0
            Dim iMOUsers As Integer = 0
            Dim iMWUsers As Integer = 0

            Try
                Dim rsSetup As New SolveTia.Recordset
                rsSetup.Open("SELECT * FROM Setup", m_objProperties.ConnectionObject)
                Dim objRENBEDORLic As New LansaZo
                ' The customer id sent to the service comes from the license value in the first
                ' Setup row. Val turns it into a number, so a non-numeric customer value is sent
                ' as "0".
                objRENBEDORLic.License = rsSetup.Fields("Lic").Value
                rsSetup.Close()
                objLic = objMainWebSvc.GetDetailsByServerID(GetScCode(), Val(objRENBEDORLic.Customer).ToString())
                iFOUsers = objLic.LicensesFO
                iMOUsers = objLic.LicensesMO
                iMWUsers = objLic.LicensesMW

            Catch ex As Exception

                ' When the service cannot be reached, the user sees a message box and Exit
                ' Function returns the default False with szError left empty, so Save fails with
                ' an empty ErrorMessage.
                EndWaitCursor()
                ShowMessageBox("Unable to access the RENBEDOR Licensing Server.  Error:" & ex.Message, MsgBoxStyle.Critical, "Error")
                Exit Function

            Finally
                ' Runs on both paths, including after the Exit Function above.
                objMainWebSvc.Dispose()
                objMainWebSvc = Nothing
                objLic = Nothing
            End Try

            ' Check FO users for current user

            Dim iFrontOffice As Integer = IIf(bFO = True, 1, 0)
            Dim iMobile As Integer = IIf(bMO = True, 1, 0)
            Dim iWebMobile As Integer = IIf(bMW = True, 1, 0)
            ' Each count starts at 1 if this user is to get that privilege, then adds one for
            ' every other user's UserLed row holding it, so the user's own old rows are never
            ' counted. Example: a license for 3 mobile users with two other holders and this user
            ' checked gives 1 + 2 = 3, which passes; a third other holder makes 4, which fails.
            ' Errors while counting are swallowed, leaving the counts as far as they got.
            Try
                Dim rs As New SolveTia.Recordset
                With rs
                    .Open("SELECT * FROM [UserLed] WHERE [User] <> '" & SQLStr(szUser) & "'", m_objProperties.ConnectionObject)
                    Do While .EOF = False
                        If .Fields("Privilege").Value = "RENBEDOR Front Office" Then
                            iFrontOffice += 1
                        End If
                        If .Fields("Privilege").Value = "Login as a laptop user" Then
                            iMobile += 1
                        End If
                        If .Fields("Privilege").Value = "Login as a mobile user" Then
                            iWebMobile += 1
                        End If
                        .MoveNext()
                    Loop
                    .Close()
                End With
            Catch ex As Exception

            End Try

            ' Only checked privileges are compared, so an existing excess of holders does not
            ' block saving a user who lacks that privilege.
            If bFO = True Then
                If iFrontOffice > iFOUsers Then
                    szError = "You are not allowed any more Front Office Users on your license.  Please contact your RENBEDOR Sales Representative if you wish to purchase more licenses"
                    Return False
                End If
            End If
            If bMO = True Then
                If iMobile > iMOUsers Then
                    szError = "You are not allowed any more Mobile Users on your license.  Please contact your RENBEDOR Sales Representative if you wish to purchase more licenses"
                    Return False
                End If
            End If
            If bMW = True Then
                If iWebMobile > iMWUsers Then
                    szError = "You are not allowed any more Web Mobile Users on your license.  Please use 'Manage dESCO Account' located in the dashboard or Help pull down menu to add more users."
                    Return False
                End If
            End If


        End If


        Return True
    End Function
    ''' <summary>
    ''' Matches names exactly and case-sensitively. The first matching item anywhere in the tree
    ''' decides the result, and a name that is not present counts as unchecked. m_objGroups must
    ''' already be loaded.
    ''' </summary>
    Function IsChecked(ByVal szItem As String) As Boolean


        For Each oGroup As Group In m_objGroups
            For Each oCategory As Category In oGroup.Categories
                For Each oItem As Item In oCategory.Items
                    If oItem.Name = szItem Then
                        Return oItem.IsEnabled

                    End If
                Next
            Next
        Next
        Return False
    End Function


    ''' <summary>
    ''' Lets a caller supply or replace the tree that Save and Verify use; Load overwrites it from
    ''' the resource.
    ''' </summary>
    Public Property Groups() As clsGroups
        Get
            Return m_objGroups
        End Get
        Set(ByVal Value As clsGroups)
            m_objGroups = Value
        End Set
    End Property
    ''' <summary>
    ''' XmlSerializer fills this collection through Add and reads it back through the typed indexer,
    ''' so both members are needed for the Groups root to round-trip.
    ''' </summary>
    <System.Serializable()>
    <XmlRoot("Groups")>
    <XmlInclude(GetType(Group))>
    Public Class clsGroups
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As Group
            Get
                Return CType(InnerList(index), Group)
            End Get
            Set(ByVal value As Group)
                InnerList(index) = value
            End Set
        End Property

        Public Sub Add(ByVal item As Group)
            InnerList.Add(item)
        End Sub
    End Class
    ''' <summary>
    ''' A named node whose Categories array holds Category objects; Visible stays True when the
    ''' attribute is absent from the XML.
    ''' </summary>
    <System.Serializable()>
    <XmlRoot("Group")>
    Public Class Group


        Private m_szName As String = ""
        Private m_Categories As New System.Collections.ArrayList
        Private m_Visible As Boolean = True

        <XmlAttribute("name")>
        Public Property Name() As String
            Get
                Return m_szName
            End Get
            Set(ByVal Value As String)
                m_szName = Value
            End Set
        End Property
        <XmlArray("Categories")>
        <XmlArrayItem(GetType(Category))>
        Public Property Categories() As ArrayList
            Get
                Return m_Categories
            End Get
            Set(ByVal Value As ArrayList)
                m_Categories = Value
            End Set
        End Property
        <XmlAttribute("Visible")>
        Public Property Visible() As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal Value As Boolean)
                m_Visible = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class
    ''' <summary>
    ''' Holds Item objects under the Items array; Visible has the same True default when the
    ''' attribute is missing.
    ''' </summary>
    <System.Serializable()>
    <XmlRoot("Category")>
    Public Class Category

        Private m_szName As String = ""
        Private m_Items As New System.Collections.ArrayList
        Private m_Visible As Boolean = True
        <XmlAttribute("name")>
        Public Property Name() As String
            Get
                Return m_szName
            End Get
            Set(ByVal Value As String)
                m_szName = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlArray("Items")>
        <XmlArrayItem(GetType(Item))>
        Public Property Items() As System.Collections.ArrayList
            Get
                Return m_Items
            End Get
            Set(ByVal Value As System.Collections.ArrayList)
                m_Items = Value
            End Set
        End Property
        <XmlAttribute("Visible")>
        Public Property Visible() As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal Value As Boolean)
                m_Visible = Value
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class
    ''' <summary>
    ''' Serializes itself through IXmlSerializable, so every value, including the name and enabled
    ''' flag, lives in attributes of the Item element rather than in elements mapped from the public
    ''' fields.
    ''' </summary>
    <System.Serializable()>
    <XmlRoot("Item")>
    Public Class Item
        Implements IXmlSerializable

        Private m_szName As String = ""
        ''' <summary>
        ''' Backing value for IsEnabled; Load sets it per user, and Save writes one UserLed row for
        ''' each item where it is True.
        ''' </summary>
        Private m_bEnabled As Boolean = False

        Public IsRENBEDOR As Boolean

        Public IsSaaS As Boolean

        Public IsDeluxe As Boolean

        Public IsMobile As Boolean   ' Need Mobility bill

        Public IsMapping As Boolean

        Public IsPayroll As Boolean

        Public IsFrontOffice As Boolean

        Public IsVetro As Boolean

        <XmlArrayItem(GetType(eAccounting))>
        Public AccountingOptions As System.Collections.ArrayList


        Public Property Name() As String
            Get
                Return m_szName
            End Get
            Set(ByVal Value As String)
                m_szName = Value
            End Set
        End Property

        Public Property IsEnabled() As Boolean

            Get
                Return m_bEnabled
            End Get
            Set(ByVal Value As Boolean)
                m_bEnabled = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function

        Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Sub ReadXml(xr As XmlReader) Implements IXmlSerializable.ReadXml

            ' Only attributes are read; the element's content is not inspected.
            Name = xr.GetAttribute("name")
            IsEnabled = StringToBoolean(xr.GetAttribute("Enable"))
            IsRENBEDOR = StringToBoolean(xr.GetAttribute("RENBEDOR"))
            IsSaaS = StringToBoolean(xr.GetAttribute("Saas"))
            IsDeluxe = StringToBoolean(xr.GetAttribute("ReqDeluxe"))
            IsMobile = StringToBoolean(xr.GetAttribute("ReqMobile"))
            IsMapping = StringToBoolean(xr.GetAttribute("ReqMapping"))
            IsPayroll = StringToBoolean(xr.GetAttribute("ReqPayroll"))
            IsFrontOffice = StringToBoolean(xr.GetAttribute("ReqFrontOffice"))
            IsVetro = StringToBoolean(xr.GetAttribute("ReqVettro"))
            AccountingOptions = New ArrayList()
            ' Lowercased first, so "ALL" written by WriteXml matches "all" exactly. Any other text
            ' is tested by substring: "pt,none" adds two eAccounting members, and any text
            ' containing one of the tokens counts as that token.
            Dim szAcct As String = xr.GetAttribute("Acct").ToLower
            If szAcct = "all" Then
                AccountingOptions.AddRange(System.Enum.GetValues(GetType(eAccounting)))
            Else
                If szAcct.Contains("renbedor") Then AccountingOptions.Add(eAccounting.RENBEDOR)
                If szAcct.Contains("qb") Then AccountingOptions.Add(eAccounting.QB2003)
                If szAcct.Contains("pt") Then AccountingOptions.Add(eAccounting.Peachtree)
                If szAcct.Contains("none") Then AccountingOptions.Add(eAccounting.None)
                If szAcct.Contains("nav") Then AccountingOptions.Add(eAccounting.Navision)
            End If

            ' Moves the reader past this Item element so the outer serializer resumes at the next
            ' node.
            xr.Read()
        End Sub

        Sub WriteXml(xw As XmlWriter) Implements IXmlSerializable.WriteXml
            With xw
                .WriteAttributeString("name", Name)
                ' With Option Strict Off, each Boolean is converted to its text form, True or
                ' False, when passed as an attribute value.
                .WriteAttributeString("Enable", Me.IsEnabled)
                .WriteAttributeString("RENBEDOR", IsRENBEDOR)
                .WriteAttributeString("Saas", IsSaaS)
                .WriteAttributeString("ReqDeluxe", IsDeluxe)
                .WriteAttributeString("ReqMobile", IsMobile)
                .WriteAttributeString("ReqMapping", IsMapping)
                .WriteAttributeString("ReqPayroll", IsPayroll)
                .WriteAttributeString("ReqFrontOffice", IsFrontOffice)
                .WriteAttributeString("ReqVettro", IsVetro)
                ' A list that was never created is written as ALL.
                If AccountingOptions Is Nothing Then
                    .WriteAttributeString("Acct", "ALL")
                Else
                    ' A list containing every eAccounting value is also written as ALL, however
                    ' many extra entries it holds.
                    Dim bAll As Boolean = True
                    For Each e As modAccounting.eAccounting In System.Enum.GetValues(GetType(modAccounting.eAccounting))
                        If AccountingOptions.Contains(e) = False Then
                            bAll = False
                            Exit For
                        End If
                    Next
                    If bAll Then
                        .WriteAttributeString("Acct", "ALL")
                    Else
                        ' Tokens are appended with a trailing comma that is cut at the end; a list
                        ' with the Peachtree and None members builds "PT,NONE," and writes
                        ' "PT,NONE".
                        Dim szAcct As String = ""
                        If AccountingOptions.Contains(modAccounting.eAccounting.RENBEDOR) Then
                            szAcct &= "RENBEDOR,"
                        End If
                        If AccountingOptions.Contains(modAccounting.eAccounting.Peachtree) Then
                            szAcct &= "PT,"
                        End If
                        If AccountingOptions.Contains(modAccounting.eAccounting.QB2003) Then
                            szAcct &= "QB,"
                        End If
                        If AccountingOptions.Contains(modAccounting.eAccounting.None) Then
                            szAcct &= "NONE,"
                        End If
                        If AccountingOptions.Contains(modAccounting.eAccounting.Navision) Then
                            szAcct &= "NAV,"
                        End If
                        ' An empty list is written as NONE, which ReadXml turns back into a list
                        ' holding the None member.
                        If szAcct.Length = 0 Then
                            .WriteAttributeString("Acct", "NONE")
                        Else
                            .WriteAttributeString("Acct", szAcct.Substring(0, szAcct.Length - 1))
                        End If
                    End If
                End If
            End With

        End Sub

    End Class

End Class

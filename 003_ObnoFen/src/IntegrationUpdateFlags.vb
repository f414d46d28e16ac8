' Keeps a table of Boolean update flags, one per eTables member, and stores it as XML in the
' UpdateFlags field of the mobile properties record. Load parses that XML into the table. Item and
' UpdateAll change entries in memory only, and Save writes one element per eTables name back
' through the same properties controller. Exceptions are caught and their message kept for
' ErrorDescription instead of being thrown.
Imports SolveTia

Public Class IntegrationUpdateFlags
    Implements IIntegrationUpdateFlags

#Region "Constants"

    ''' <summary>
    ''' Member names double as the XML element names, so renaming one makes a stored element with
    ''' the old name load as Setup; values count from Setup = 0, e.g. Task is 6.
    ''' </summary>
    Public Enum eTables
        Setup = 0
        DispScrn
        DispUser
        Employee
        SortMast
        SlSort
        Task
        Terms
        CustLaborRate
        TaxCodes
        StatCode
        Company
        InvSetup
        ActSetup
        Warehous
        Manufact
        EquipTyp
        EquipLoc
        CustFlds
        Forms
        UserLed
        PayMethd
        InvAssem
        Inven
        FRP
        COA
        DispatchType
        DispatchPriority
        CreditRatings
        ReasonLostList
    End Enum

#End Region
#Region "Variables"

    Private m_Conn As DatabaseConnection
    Private m_szError As String
    ''' <summary>
    ''' Maps eTables keys to Boolean flags; a key that is absent reads as False through Item and
    ''' Save.
    ''' </summary>
    Private m_aValues As Hashtable

#End Region
#Region "IIntegrationUpdateFlags"

    Public Property ConnectionObject() As DatabaseConnection Implements IIntegrationUpdateFlags.ConnectionObject
        Get
            Return m_Conn
        End Get
        Set(ByVal value As DatabaseConnection)
            m_Conn = value
        End Set
    End Property
    Public Function ErrorDescription() As String Implements IIntegrationUpdateFlags.ErrorDescription
        Return m_szError
    End Function
    Public Function GetNameByKey(ByVal e As eTables) As String Implements IIntegrationUpdateFlags.GetNameByKey
        Dim s As String = ""
        Try
            s = [Enum].GetName(GetType(eTables), e)
        Catch ex As Exception
            m_szError = "Error in GetNameByKey." & vbNewLine & ex.Message
        End Try

        Return s
    End Function
    Public Function GetKeyByName(ByVal s As String) As eTables Implements IIntegrationUpdateFlags.GetKeyByName
        Dim i As Integer = 0
        Try
            ' Enum.Parse is case-sensitive here; on an unknown name the error is recorded and i
            ' stays 0, so the result is Setup rather than an exception.
            i = Convert.ToInt32([Enum].Parse(GetType(eTables), s))
        Catch ex As Exception
            m_szError = "Error in GetKeyByName." & vbNewLine & ex.Message
        End Try

        Return CType(i, eTables)
    End Function
    Public Sub Clear() Implements IIntegrationUpdateFlags.Clear
        m_aValues.Clear()
    End Sub
    Public Function Load() As Boolean Implements IIntegrationUpdateFlags.Load

        '   LOAD
        Dim bError As Boolean = False
        Dim oRs As New Recordset

        Try

            Dim mobileprops As Models.MobilePropertiesModel = SQLControllers.MobilePropertiesController.Load()

            Dim flags As String = mobileprops.UpdateFlags
            If Not String.IsNullOrEmpty(flags) Then

                ' try to read xml
                Dim doc As New Xml.XmlDocument
                doc.XmlResolver = Nothing
                doc.LoadXml(flags)

                ' Flags are the child elements of the first node, e.g.
                ' <UpdateFlags><Task>True</Task></UpdateFlags> maps key 6 to True.
                For Each node As Xml.XmlNode In doc.FirstChild.ChildNodes
                    Dim s As String = node.Name.ToString
                    Dim b As Boolean = CBool(node.InnerText)
                    ' Keys already in the table keep their value over the stored one, so call
                    ' Clear first to reload fresh values; an unrecognised element name lands on
                    ' Setup.
                    If Not m_aValues.Contains(GetKeyByName(s)) Then m_aValues.Add(GetKeyByName(s), b)
                Next

            End If

        Catch ex As Exception
            If oRs.State <> 0 Then oRs.Close()
            bError = True
            m_szError = "Error loading properties." & vbNewLine & ex.Message
        End Try

        Return (Not bError)

    End Function
    Public Function Save() As Boolean Implements IIntegrationUpdateFlags.Save

        ' Starts True and is set False only in the Catch, so the function returns True when the
        ' properties were saved.
        Dim bError As Boolean = True
        Dim sb As New System.Text.StringBuilder

        sb.Append("<UpdateFlags>")
        For Each s As String In [Enum].GetNames(GetType(eTables))
            ' A flag never loaded or set is Nothing in the table, which CBool turns into False, so
            ' every member is always written.
            Dim b As Boolean = CBool(m_aValues(GetKeyByName(s)))
            sb.Append("<")
            sb.Append(s)
            sb.Append(">")
            sb.Append(b.ToString)
            sb.Append("</")
            sb.Append(s)
            sb.Append(">")
        Next
        sb.Append("</UpdateFlags>")

        Try

            ' Re-reads the current properties record so that only its UpdateFlags field changes in
            ' what is saved.
            Dim mobileProps As Models.MobilePropertiesModel = SQLControllers.MobilePropertiesController.Load()
            mobileProps.UpdateFlags = sb.ToString
            SQLControllers.MobilePropertiesController.Save(mobileProps)

        Catch ex As Exception
            m_szError = "Error during saving properties." & vbNewLine & ex.Message
            bError = False
        End Try

        sb = Nothing

        Return bError

    End Function

#End Region
#Region "Init"

    Public Sub New()
        m_aValues = New Hashtable
        m_szError = ""
    End Sub
    Public Sub New(ByVal Connection As DatabaseConnection)
        Me.New()
        m_Conn = Connection
    End Sub

#End Region
#Region "Property"

    Public Property Item(ByVal Index As eTables) As Boolean
        Get
            Return CBool(m_aValues(Index))
        End Get
        Set(value As Boolean)
            m_aValues(Index) = value
        End Set
    End Property

#End Region

    Public Sub UpdateAll() Implements IIntegrationUpdateFlags.UpdateAll
        For Each s As String In [Enum].GetNames(GetType(eTables))
            ' Sets every member True in memory only; nothing is stored until Save is called.
            Item(GetKeyByName(s)) = True
        Next
    End Sub
End Class

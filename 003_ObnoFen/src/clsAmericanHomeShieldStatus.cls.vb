Imports ADODB
Imports SolveTia
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual gives COM clients a dual interface, so members can be called by name or through the
''' vtable.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class clsAmericanHomeShieldStatus
    Public Const LOADSUCCESSFULLSTATUS = "LOADDONE"


    ' Allowable status codes to write to the AHSStatus table and send to the PopDispatchStatus service
    ' Inside web.config of the web service you will se the table below which matches these codes with 
    ' the status that the AHS web form expects.
    ' Update the table below when you add to the list in tblDispatchStatus of the tTT Access database.
    '
    '         <add key="10" value="3"/> 
    '         <add key="20" value="6"/> 
    '         <add key="30" value="7"/> 
    '         <add key="40" value="10"/> 
    '         <add key="50" value="2"/> 
    '         <add key="60" value="6"/> 
    '         <add key="70" value="6"/> 
    '         <add key="80" value="6"/> 
    '         <add key="90" value="6"/> 
    '         <add key="100" value="6"/> 
    '         <add key="110" value="6"/> 
    '         <add key="120" value="5"/> 
    '         <add key="130" value="13"/> 
    '         <add key="140" value="4"/> 
    '         <add key="150" value="11"/> 


    Public Enum AHSDispatchStatus As Integer
        ''' <summary>
        ''' These values are the codes stored in the Status column, stepping by ten; keep them
        ''' matched to the key table above.
        ''' </summary>
        None = 0
        Complete = 10
        InProgress = 20
        AppointmentSet = 30
        Cancelled = 40
        AutomatedDispatchLoadSuccessful = 50      ' This is the success status in a queued status change add that defines a successful auto add of the dispatch into SurvNet.
        UnableToContactCustomer = 60
        TechnicianInRouteToCustomersLocation = 70
        TechnicianMayBeDelayedToCustomersAppointment = 80
        TechnicianArrivedAtCustomersLocation = 90
        InProgressWithPartsOnOrder = 100
        InProgressWithNeedToReplace = 110
        CustomerMissedAppointment = 120
        PossibleDenial = 130                  ' Previously 'Denial'
        Incomplete = 140
        Onhold = 150
    End Enum

#Region "Class Private Variables"
    Protected m_szErrorMessage As String = ""   ' Stores the last set error message object

    Protected m_bConnectionError As Boolean = False     ' If True, a database connection error has occured
    Protected m_Conn As DatabaseConnection = Nothing    ' Connection object (ADO Connection) for database operations
    Protected m_Prop As RENBEDORProperties = Nothing         '  This classes Properties object.
#End Region

#Region "Class Properties"
    Public Property ConnectionObject() As DatabaseConnection
        Get
            ConnectionObject = m_Conn
        End Get
        Set(ByVal Value As DatabaseConnection)
            m_Conn = Value
        End Set
    End Property
    '  This classes Properties object.
    Public Property PropertiesObject() As RENBEDORProperties
        Get
            PropertiesObject = m_Prop
        End Get
        Set(ByVal Value As RENBEDORProperties)
            m_Prop = Value
        End Set
    End Property
    Public ReadOnly Property ErrorMessage() As String
        Get
            ErrorMessage = m_szErrorMessage
        End Get
    End Property
    Public ReadOnly Property ConnectionError() As Boolean
        Get
            ConnectionError = m_bConnectionError
        End Get
    End Property
#End Region
#Region "interface to PopDispatchStatus Web Interface"
    ' add record to status Queue to send to its Web Sevice
    'Adds a status change value to the queue of statuses of this dispatch yet to be sent to its parent company's web service. 
    '    Parameters:
    '    DispatchId	        Guid	Unique identifier of the Dispatch being updated.
    '    StatusCode         String  Code to Send.
    '    StatusDate	        DateTime 	Time of Status
    '''''
    Public Function AddStatusChangeToQueue(ByVal szDispatchID As String, ByVal szStatusCode As String, ByVal dtStatusDate As Date) As Boolean
        ' if not defined then return as successful
        If m_Prop.Value(RENBEDORPropertiesBase.eProperties.propAHSPopUser) = "" Or m_Prop.Value(RENBEDORPropertiesBase.eProperties.propAHSPopServer) = "" Then
            ' An unconfigured AHS user or server counts as success so callers do not report an
            ' error. ErrorMessage is not cleared on this path.
            Return True
        End If
        Dim bSuccess As Boolean = False     ' Assume failure

        m_szErrorMessage = ""   ' Set no error

        Dim rsSN As New SolveTia.Recordset

        Try
            ' PropertiesObject and ConnectionObject must be set before calling; both property
            ' values are read even when the first is blank.
            With rsSN
                ' Open the status table
                .Open("SELECT TOP 1 * FROM [AHSStatus]", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
                ' Add a record
                .AddNew()
                ' Every call gets a fresh GUID key, so the same dispatch and status sent twice
                ' queue two rows. Created holds the caller's status time, not the moment of
                ' queuing.
                .Fields("ID").Value = System.Guid.NewGuid.ToString
                ' Set the Created property to the current date/time
                .Fields("Created").Value = dtStatusDate
                ' Set the Handled to false
                .Fields("Handled").Value = 0
                ' Set the Dispatch
                .Fields("Dispatch").Value = szDispatchID
                ' Set the Status
                .Fields("Status").Value = szStatusCode
                ' Store the status in it's database table to update the AHS web service
                .Update()

            End With

            ' Reached only after Update succeeds; any exception from Open through Update leaves
            ' the result False with its message in ErrorMessage.
            bSuccess = True

        Catch ex As Exception
            m_szErrorMessage = ex.Message
        Finally
            rsSN.Close()
        End Try
        rsSN = Nothing

        Return bSuccess
    End Function
#End Region


End Class

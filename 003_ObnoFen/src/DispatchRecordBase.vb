' Holds one dispatch record: header fields such as customer, location, job, four service-request
' slots and pricing, plus collections of techs, parts, sub-tasks and history. Most string setters
' turn Nothing into "", and the Dispatch, Priority, Zone, Terms and LogonDate setters copy their
' value into the Techs collection (Dispatch into Parts as well). Techs and Parts must therefore be
' assigned before those setters, Clear, Deserialize or Dispose run. Serialize writes a flat
' Dispatch XML element with nested Parts and Techs, and Deserialize reads the same element names
' back, merging techs by Counter. OrgTechs holds a second tech list that the protected helpers
' compare the live list against; Option Strict Off lets XML text be assigned straight to Date,
' Integer, Double and Boolean members.
Option Strict Off

Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Text
Imports System.Runtime.InteropServices
Imports SolveTia
Imports SolveTia.Models
Imports ObnoFen.XmlObjectTransfer

<XmlInclude(GetType(DispatchTechsBase)) > _
<XmlInclude(GetType(DispatchPartsBase)) > _
<Serializable()> _
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class DispatchRecordBase

#Region " Member Variables "

    ''' <summary>
    ''' The pricing fields from here to m_HelperRate are set by Deserialize directly on the field,
    ''' which skips any property setter.
    ''' </summary>
    Private m_RequirePO As Boolean = False
    ''' <summary>
    ''' Clear and Deserialize both restore "A" here, not an empty string, so "A" is the code's
    ''' resting value for a blank record.
    ''' </summary>
    Private m_PriceCode As String = "A"
    Private m_LaborRate As Double = 0.0R
    ''' <summary>
    ''' CustomerTerms is not written by Serialize, not read by Deserialize and not reset by Clear,
    ''' so it survives all three.
    ''' </summary>
    Private m_CustomerTerms As String = ""
    Private m_HelperRate As Double = 0.0R
    Private m_CustNo As String = ""
    Private m_LocNo As String = ""
    Private m_BillLocation As String = ""
    Private m_CalledInBy As String = ""
    Private m_PurchaseOrder As String = ""
    ''' <summary>
    ''' Date fields hold Nothing (Date.MinValue) when unset; their setters also turn any date with a
    ''' year before 1900 into Nothing.
    ''' </summary>
    Private m_ReceivedDate As Date
    Private m_ReceivedTime As String = ""
    Private m_ReceivedBy As String = ""
    Private m_Notes As String = ""
    Private m_Invoice As String = ""
    Private m_Invoiced As Boolean = False
    Private m_Complete As Date
    ''' <summary>
    ''' CompleteOrg is changed only through its own property; Serialize, Deserialize and Clear leave
    ''' it untouched.
    ''' </summary>
    Private m_CompleteOrg As Date
    Private m_Agreement As String = ""
    Private m_AgreementType As String = ""
    Private m_AgreementPeriod As String = ""
    Private m_Skill As String = ""
    Private m_TechTime As Integer
    Private m_Sort As String = ""
    Private m_Job As String = ""
    ''' <summary>
    ''' Four parallel request slots, each a code, a description and a time; ClearRequestCodes, Clear
    ''' and Deserialize reset all twelve values together.
    ''' </summary>
    Private m_ServiceRequest1 As String = ""
    Private m_ServiceRequest2 As String = ""
    Private m_ServiceRequest3 As String = ""
    Private m_ServiceRequest4 As String = ""
    Private m_ServiceRequestDesc1 As String = ""
    Private m_ServiceRequestDesc2 As String = ""
    Private m_ServiceRequestDesc3 As String = ""
    Private m_ServiceRequestDesc4 As String = ""
    Private m_ServiceRequestTime1 As Integer = 0
    Private m_ServiceRequestTime2 As Integer = 0
    Private m_ServiceRequestTime3 As Integer = 0
    Private m_ServiceRequestTime4 As Integer = 0
    ''' <summary>
    ''' Starts as "N", but Clear and Deserialize set it to "", so code that tests this value has to
    ''' accept both.
    ''' </summary>
    Private m_MultiTech As String = "N"
    Private m_AHSDispatch As Boolean = False
    Private m_Dispatch As String = ""
    Private m_Priority As String = ""
    Private m_Zone As String = ""
    Private m_Terms As String = ""

    ''' <summary>
    ''' Techs, OrgTechs, Parts, Subtasks and History are not created here; the owner must assign
    ''' Techs, OrgTechs and Parts before any setter or method that touches them runs, or a
    ''' NullReferenceException follows.
    ''' </summary>
    Private m_Techs As DispatchTechsBase
    ''' <summary>
    ''' Reference list that TechRecordChanged, TechPromisedOrDurationChanged and
    ''' TechOnCounterChanged compare the live Techs entries against, matched by Counter.
    ''' </summary>
    Private m_OrgTechs As DispatchTechsBase
    Private m_Parts As DispatchPartsBase
    Private m_Subtasks As AgreementSubTasksBase
    Private m_History As HistoryRecordsBase
    ''' <summary>
    ''' Tools, both addresses and the signature exist from construction; Tools and
    ''' AuthorizeSignature can be swapped through their setters, the addresses cannot.
    ''' </summary>
    Private m_Tools As New AgreementToolsBase
    Private m_Err As String = ""

    Private m_LogonDate As Date
    Private m_LogonName As String = ""
    Private m_Address As New Location
    Private m_BillAddress As New Location
    Private m_ServAgrPeriod As String = ""
    Private m_TaskNo As String = ""
    Private m_QuoteSource As String = ""
    Private m_ServFreqFlag As Boolean = False
    ''' <summary>
    ''' True at construction and set back to True by Clear; nothing in this class sets it to False.
    ''' </summary>
    Private m_New As Boolean = True
    Private m_ServAgrOrderParts As Boolean = False
    Private m_Prepayment As Double = 0.0R
    Private m_AuthorizeSignature As New SignatureModel()

#End Region

#Region "Properties"

    ''' <summary>
    ''' A Boolean flag exposed as String: with Option Strict Off the getter returns "True" or
    ''' "False" and the setter converts the text back, throwing InvalidCastException on text that
    ''' cannot be converted.
    ''' </summary>
    Property NewRecord() As String
        Get
            Return m_New
        End Get
        Set(ByVal Value As String)
            m_New = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(False)> _
    Property ServiceAgreementOrderParts() As Boolean
        Get
            Return m_ServAgrOrderParts
        End Get
        Set(ByVal Value As Boolean)
            m_ServAgrOrderParts = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property QuoteSource() As String
        Get
            Return m_QuoteSource
        End Get
        Set(ByVal Value As String)
            m_QuoteSource = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(False)> _
    Property ServFreqFlag() As Boolean
        Get
            Return m_ServFreqFlag
        End Get
        Set(ByVal Value As Boolean)
            m_ServFreqFlag = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property ServAgrPeriod() As String
        Get
            Return m_ServAgrPeriod
        End Get
        Set(ByVal Value As String)
            ' Nothing is stored as "" so Serialize and readers never see a null string;
            ' QuoteSource, AgreementType, AgreementPeriod, PriceCode, CustomerTerms and
            ' ErrorDescription have no such check.
            If Value Is Nothing Then
                m_ServAgrPeriod = ""
            Else
                m_ServAgrPeriod = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property TaskNo() As String
        Get
            Return m_TaskNo
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_TaskNo = ""
            Else
                m_TaskNo = Value
            End If
        End Set
    End Property
    Property Tools() As AgreementToolsBase
        Get
            Return m_Tools
        End Get
        Set(ByVal Value As AgreementToolsBase)
            m_Tools = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property AgreementType() As String
        Get
            Return m_AgreementType
        End Get
        Set(ByVal Value As String)
            m_AgreementType = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property AgreementPeriod() As String
        Get
            Return m_AgreementPeriod
        End Get
        Set(ByVal Value As String)
            m_AgreementPeriod = Value
        End Set
    End Property
    ''' <summary>
    ''' Read-only: callers edit the returned Location object in place, since the reference itself
    ''' cannot be replaced.
    ''' </summary>
    ReadOnly Property Address() As Location
        Get
            Return m_Address
        End Get
    End Property
    ReadOnly Property BillAddress() As Location
        Get
            Return m_BillAddress
        End Get
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_LogonName = Value
        End Set
    End Property
    Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal Value As Date)
            ' Nothing passes through unchanged; any other date before 1900 is also stored as
            ' Nothing, so 31 Dec 1899 becomes Nothing while 1 Jan 1900 is kept.
            If Value <> Nothing Then
                If Value.Year < 1900 Then Value = Nothing
            End If
            m_LogonDate = Value
            ' The already-adjusted value is copied into the Techs collection, so Techs must be
            ' assigned before LogonDate is set.
            Techs.LogonDate = Value
        End Set
    End Property
    Property Techs() As DispatchTechsBase
        Get
            Return m_Techs
        End Get
        Set(ByVal Value As DispatchTechsBase)
            m_Techs = Value
        End Set
    End Property
    Property OrgTechs() As DispatchTechsBase
        Get
            Return m_OrgTechs
        End Get
        Set(ByVal Value As DispatchTechsBase)
            m_OrgTechs = Value
        End Set
    End Property
    Property Parts() As DispatchPartsBase
        Get
            Return m_Parts
        End Get
        Set(ByVal Value As DispatchPartsBase)
            m_Parts = Value
        End Set
    End Property
    Property Subtasks() As AgreementSubTasksBase
        Get
            Return m_Subtasks
        End Get
        Set(ByVal Value As AgreementSubTasksBase)
            m_Subtasks = Value
        End Set
    End Property
    Property History() As HistoryRecordsBase
        Get
            Return m_History
        End Get
        Set(ByVal Value As HistoryRecordsBase)
            m_History = Value
        End Set
    End Property
    Property MultiTech() As String
        Get
            Return m_MultiTech
        End Get
        Set(ByVal Value As String)
            ' Clear and Deserialize pass "" here, overriding the "N" the field starts with.
            If Value Is Nothing Then Value = ""
            m_MultiTech = Value
        End Set
    End Property
    <ErrorProperty(), _
    System.ComponentModel.DefaultValue("")> _
    Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
        Set(ByVal Value As String)
            m_Err = Value
        End Set
    End Property
    Property Dispatch() As String
        Get
            Return m_Dispatch
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Dispatch = ""
            Else
                m_Dispatch = Value
            End If
            ' "#" is removed before trimming so spaces exposed by the removal go too: "# 12 "
            ' becomes " 12 " and then "12", whereas trimming first would leave " 12".
            m_Dispatch = m_Dispatch.Replace("#", "")
            m_Dispatch = m_Dispatch.Trim
            ' Both collections get the cleaned number, so Techs and Parts must be assigned first;
            ' this includes the resets inside Deserialize and Clear.
            m_Techs.Dispatch = m_Dispatch
            m_Parts.Dispatch = m_Dispatch
        End Set
    End Property

    Property Prepayment() As Double
        Get
            Return m_Prepayment
        End Get
        Set(ByVal Value As Double)
            m_Prepayment = Value
        End Set
    End Property

    Property AuthorizeSignature() As SignatureModel
        Get
            Return m_AuthorizeSignature
        End Get
        Set(ByVal Value As SignatureModel)
            m_AuthorizeSignature = Value
        End Set
    End Property

    ''' <summary>
    ''' Disposes the three tech and part collections, each of which must be non-Nothing; Subtasks,
    ''' History and Tools are not disposed here.
    ''' </summary>
    Sub Dispose()
        m_Techs.Dispose()
        m_OrgTechs.Dispose()
        m_Parts.Dispose()
    End Sub
    <System.ComponentModel.DefaultValue("")> _
    Property Priority() As String
        Get
            Return m_Priority
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Priority = ""
            Else
                m_Priority = Value
            End If
            ' Mirrors the value into Techs, so Techs must be assigned before this setter or the
            ' Priority reset in Clear and Deserialize.
            m_Techs.Priority = m_Priority
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property Zone() As String
        Get
            Return m_Zone
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Zone = ""
            Else
                m_Zone = Value
            End If
            ' Mirrors the value into Techs like Priority; the same assignment-order rule applies.
            m_Techs.Zone = m_Zone
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property Terms() As String
        Get
            Return m_Terms
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Terms = ""
            Else
                m_Terms = Value
            End If
            ' Techs is updated here as well, so it must be assigned before Terms is set.
            m_Techs.Terms = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Overridable Property Agreement() As String
        Get
            Return m_Agreement
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Agreement = ""
            Else
                m_Agreement = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property BillLocation() As String
        Get
            Return m_BillLocation
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_BillLocation = ""
            Else
                m_BillLocation = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property CalledInBy() As String
        Get
            Return m_CalledInBy
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_CalledInBy = ""
            Else
                ' Mid keeps at most the first 20 characters: a 26-letter name keeps its first 20,
                ' while shorter text is stored whole.
                m_CalledInBy = Mid(Value, 1, 20)
            End If
        End Set
    End Property
    Property Complete() As Date
        Get
            Return m_Complete
        End Get
        Set(ByVal Value As Date)
            ' Same pre-1900 rule as LogonDate, without copying into Techs.
            If Value <> Nothing Then
                If Value.Year < 1900 Then Value = Nothing
            End If
            m_Complete = Value
        End Set
    End Property
    Property CompleteOrg() As Date
        Get
            Return m_CompleteOrg
        End Get
        Set(ByVal Value As Date)
            ' Same pre-1900 rule; this value is never reset by Clear or Deserialize.
            If Value <> Nothing Then
                If Value.Year < 1900 Then Value = Nothing
            End If
            m_CompleteOrg = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property Customer() As String
        Get
            Return m_CustNo
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_CustNo = ""
            Else
                m_CustNo = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property Invoice() As String
        Get
            Return m_Invoice
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Invoice = ""
            Else
                m_Invoice = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue(False)> _
    Property Invoiced() As Boolean
        Get
            Return m_Invoiced
        End Get
        Set(ByVal Value As Boolean)
            m_Invoiced = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property Job() As String
        Get
            Return m_Job
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Job = ""
            Else
                m_Job = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Holds a plain string number in m_LocNo, unrelated to the Location objects returned by
    ''' Address and BillAddress.
    ''' </summary>
    Property Location() As String
        Get
            Return m_LocNo
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_LocNo = ""
            Else
                m_LocNo = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Hidden from XmlSerializer, which emits WebNotes under the element name Notes instead;
    ''' Serialize and Deserialize use this property, so their text keeps its line endings as stored.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Property Notes() As String
        Get
            Return m_Notes
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Notes = ""
            Else
                m_Notes = Value
            End If
        End Set
    End Property
    <System.Xml.Serialization.XmlElement("Notes")> _
    Property WebNotes() As String
        Get
            ' Lone LF endings become CRLF when the text has no CR at all ("a\nb" gives "a\r\nb");
            ' lone CR endings become CRLF when it has no LF; text with both, such as existing
            ' CRLF, is left as is.
            If Not m_Notes.Contains(vbCr) Then
                ' The getter rewrites m_Notes itself, so after XmlSerializer reads WebNotes the
                ' Notes property also returns the converted line endings.
                m_Notes = m_Notes.Replace(Chr(10), vbCrLf)
            ElseIf Not m_Notes.Contains(Chr(10)) Then
                m_Notes = m_Notes.Replace(Chr(13), vbCrLf)
            End If
            Return m_Notes
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Notes = ""
            Else
                m_Notes = Value
                ' The setter applies the same conversion, so text coming in through XmlSerializer
                ' is stored with CRLF endings unless it already mixes CR and LF.
                If Not m_Notes.Contains(vbCr) Then
                    m_Notes = m_Notes.Replace(Chr(10), vbCrLf)
                ElseIf Not m_Notes.Contains(Chr(10)) Then
                    m_Notes = m_Notes.Replace(Chr(13), vbCrLf)
                End If

            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property PurchaseOrder() As String
        Get
            Return m_PurchaseOrder
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_PurchaseOrder = ""
            Else
                m_PurchaseOrder = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property ReceivedBy() As String
        Get
            Return m_ReceivedBy
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ReceivedBy = ""
            Else
                ' Mid keeps at most the first 10 characters of the receiver's text.
                m_ReceivedBy = Mid(Value, 1, 10)
            End If
        End Set
    End Property
    Property ReceivedDate() As Date
        Get
            Return m_ReceivedDate
        End Get
        Set(ByVal Value As Date)
            If Value <> Nothing Then
                If Value.Year < 1900 Then Value = Nothing
            End If
            ' Same pre-1900 rule as the other date setters.
            m_ReceivedDate = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property ReceivedTime() As String
        Get
            Return m_ReceivedTime
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ReceivedTime = ""
            Else
                m_ReceivedTime = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property ServiceRequest1() As String
        Get
            Return m_ServiceRequest1
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ServiceRequest1 = ""
            Else
                m_ServiceRequest1 = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property ServiceRequest2() As String
        Get
            Return m_ServiceRequest2
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ServiceRequest2 = ""
            Else
                m_ServiceRequest2 = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property ServiceRequest3() As String
        Get
            Return m_ServiceRequest3
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ServiceRequest3 = ""
            Else
                m_ServiceRequest3 = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property ServiceRequest4() As String
        Get
            Return m_ServiceRequest4
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ServiceRequest4 = ""
            Else
                m_ServiceRequest4 = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property ServiceRequestDesc1() As String
        Get
            Return m_ServiceRequestDesc1
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ServiceRequestDesc1 = ""
            Else
                m_ServiceRequestDesc1 = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property ServiceRequestDesc2() As String
        Get
            Return m_ServiceRequestDesc2
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ServiceRequestDesc2 = ""
            Else
                m_ServiceRequestDesc2 = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property ServiceRequestDesc3() As String
        Get
            Return m_ServiceRequestDesc3
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ServiceRequestDesc3 = ""
            Else
                m_ServiceRequestDesc3 = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property ServiceRequestDesc4() As String
        Get
            Return m_ServiceRequestDesc4
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_ServiceRequestDesc4 = ""
            Else
                m_ServiceRequestDesc4 = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue(0)> _
    Property ServiceRequestTime1() As Integer
        Get
            Return m_ServiceRequestTime1
        End Get
        Set(ByVal Value As Integer)
            m_ServiceRequestTime1 = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(0)> _
    Property ServiceRequestTime2() As Integer
        Get
            Return m_ServiceRequestTime2
        End Get
        Set(ByVal Value As Integer)
            m_ServiceRequestTime2 = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(0)> _
    Property ServiceRequestTime3() As Integer
        Get
            Return m_ServiceRequestTime3
        End Get
        Set(ByVal Value As Integer)
            m_ServiceRequestTime3 = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(0)> _
    Property ServiceRequestTime4() As Integer
        Get
            Return m_ServiceRequestTime4
        End Get
        Set(ByVal Value As Integer)
            m_ServiceRequestTime4 = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property Skill() As String
        Get
            Return m_Skill
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                m_Skill = ""
            Else
                m_Skill = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Property Sort() As String
        Get
            Return m_Sort
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Sort = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(0)> _
    Property TechTime() As Integer
        Get
            Return m_TechTime
        End Get
        Set(ByVal Value As Integer)
            ' No range check; Deserialize sets it from XML text, such as "30" becoming 30.
            m_TechTime = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(False)> _
   Property AHSDispatch() As Boolean
        Get
            Return m_AHSDispatch
        End Get
        Set(ByVal Value As Boolean)
            ' Not written by Serialize or reset by Deserialize; only Clear sets it back to False.
            m_AHSDispatch = Value
        End Set
    End Property

#End Region

#Region "Member Functions"

    '##ModelId=481FA3C40318
    Protected Sub ClearRequestCodes()
        ' Goes through the setters, so Nothing checks and any future setter logic apply; Clear and
        ' Deserialize repeat these resets inline rather than calling this.
        ServiceRequest1 = ""
        ServiceRequestDesc1 = ""
        ServiceRequestTime1 = 0
        ServiceRequest2 = ""
        ServiceRequestDesc2 = ""
        ServiceRequestTime2 = 0
        ServiceRequest3 = ""
        ServiceRequestDesc3 = ""
        ServiceRequestTime3 = 0
        ServiceRequest4 = ""
        ServiceRequestDesc4 = ""
        ServiceRequestTime4 = 0
    End Sub

    '##ModelId=481FA42700BB
    Protected Function TechRecordChanged(ByRef objTech As IDispatchTech) As Boolean
        Dim i As Integer

        ' Finds the original entry with the same Counter and reports True if the tech code,
        ' status, promised date or completion differs.
        For i = 0 To m_OrgTechs.Count - 1
            With m_OrgTechs.Item(i)
                If objTech.Counter = .Counter Then
                    If (objTech.Tech <> .Tech) Or _
                    (objTech.Status <> .Status) Or _
                    (objTech.PromisedDate <> .PromisedDate) Or _
                    (objTech.Complete <> .Complete) Then
                        Return True
                    End If
                End If
            End With
        Next i

        ' Also reached when no original entry shares the Counter, so a tech added after OrgTechs
        ' was filled counts as unchanged.
        Return False

    End Function

    '##ModelId=481FA43E02BE
    Protected Function TechPromisedOrDurationChanged(ByRef objTech As IDispatchTech) As Boolean
        Dim i As Integer

        ' Same Counter match as TechRecordChanged, but only the promised date, true promised time
        ' and tech time are compared.
        For i = 0 To m_OrgTechs.Count - 1
            With m_OrgTechs.Item(i)
                If objTech.Counter = .Counter Then
                    If (objTech.PromisedDate <> .PromisedDate) Or _
                       (objTech.TruePromisedTime <> .TruePromisedTime) Or _
                       (objTech.TechTime <> .TechTime) Then
                        Return True
                    End If
                End If
            End With
        Next i

        ' No matching Counter in OrgTechs means False, as in the other comparison helpers.
        Return False

    End Function

    '##ModelId=481FA4570118
    Protected Function TechOnCounterChanged(ByRef objTech As IDispatchTech) As Boolean
        Dim i As Integer

        For i = 0 To m_OrgTechs.Count - 1
            With m_OrgTechs.Item(i)
                If objTech.Counter = .Counter Then
                    ' Only the tech code on the matched Counter is compared; status or date
                    ' changes alone return False.
                    If (objTech.Tech <> .Tech) Then
                        Return True
                    End If
                End If
            End With
        Next i

        Return False

    End Function

    '##ModelId=481FA4600154
    Protected Function IsFirstInList(ByVal Tech As String, ByVal index As Integer) As Boolean
        Dim i As Integer
        With Me.Techs
            ' Scans only entries after index and returns False if any carries the same tech code:
            ' with codes A, B, A, index 0 gives False and index 2 gives True. An index of -1 scans
            ' the whole list.
            For i = index + 1 To .Count - 1
                If .Item(i).Tech = Tech Then Return False
            Next i
        End With
        Return True
    End Function

    '##ModelId=481FA46C004E
    Protected Function CurrentStatus() As String
        ' Return current technician status from the Techs collection

        If m_Techs.Count > 0 Then
            ' The last entry counts as current, so the order of Techs matters; an empty list
            ' yields "".
            Return m_Techs.Item(m_Techs.Count - 1).Status
        Else
            Return ""
        End If

    End Function

    '##ModelId=481FA47900BB
    Protected Function CurrentStatusDateTime() As Date
        Dim i As Integer = m_Techs.Count - 1
        ' Now is the fallback when the list is empty, no branch below matches, or parsing fails.
        Dim dtReturn As Date = Now()

        ' Any exception from formatting or building the date is swallowed; dtReturn is assigned
        ' only after a date is built, so a failure leaves Now.
        Try
            If i >= 0 Then
                With m_Techs.Item(i)
                    ' Checked in order on the last tech: off date with off time, then dispatch
                    ' date with on time, then dispatch date with dispatch time.
                    If .DateOff <> Nothing Then
                        Dim sTimeOff As String = FormatTime24(.TimeOff)
                        ' Hours come from characters 1-2 and minutes from characters 4-5 of the
                        ' formatted text, e.g. "14:05" gives 14 and 5; seconds are always 0.
                        dtReturn = New Date(.DateOff.Year, .DateOff.Month, .DateOff.Day, CInt(Mid(sTimeOff, 1, 2)), CInt(Mid(sTimeOff, 4, 2)), 0)
                    ElseIf (.DispatchDate <> Nothing) And (Len(.TimeOn) > 0) Then
                        Dim sTimeOn As String = FormatTime24(.TimeOn)
                        dtReturn = New Date(.DispatchDate.Year, .DispatchDate.Month, .DispatchDate.Day, CInt(Mid(sTimeOn, 1, 2)), CInt(Mid(sTimeOn, 4, 2)), 0)
                    ElseIf (.DispatchDate <> Nothing) And (Len(.DispatchTime) > 0) Then
                        Dim sDispTime As String = FormatTime24(.DispatchTime)
                        dtReturn = New Date(.DispatchDate.Year, .DispatchDate.Month, .DispatchDate.Day, CInt(Mid(sDispTime, 1, 2)), CInt(Mid(sDispTime, 4, 2)), 0)
                    End If
                End With
            End If
        Catch ex As Exception
        End Try

        Return dtReturn

    End Function

#End Region

#Region "Final Modifier Member Functions"

    '##ModelId=481FA4B80140
    Function Serialize() As String
        ' The parameterless form omits the XML declaration.
        Return Serialize(True)
    End Function

    Function Serialize(ByVal OmitXmlDeclaration As Boolean) As String

        Dim sb As New StringBuilder

        ' Set the writer settings.
        Dim settings As New XmlWriterSettings
        ' Only True is applied; False keeps the writer default, which writes a declaration stating
        ' UTF-16 because the output goes to a StringBuilder.
        If OmitXmlDeclaration Then settings.OmitXmlDeclaration = True
        settings.Indent = False
        settings.NewLineOnAttributes = True
        ' Characters outside the XML character range are written without the writer throwing an
        ' exception.
        settings.CheckCharacters = False

        ' Create the writer.
        Using dispatchXML As XmlWriter = XmlWriter.Create(sb, settings)

            ' Write the start of the document.
            dispatchXML.WriteStartDocument()
            dispatchXML.WriteStartElement("Dispatch")

            ' Written out, but Deserialize has no case for it, so it is not restored from XML.
            WriteElement(dispatchXML, "ErrorDescription", ErrorDescription)
            WriteElement(dispatchXML, "Agreement", Agreement)
            ' The element name is ServAgrPer, not ServAgrPeriod; Deserialize matches this same
            ' short name, so both must change together.
            WriteElement(dispatchXML, "ServAgrPer", ServAgrPeriod)
            WriteElement(dispatchXML, "TaskNo", TaskNo)
            WriteElement(dispatchXML, "BillLocation", BillLocation)
            WriteElement(dispatchXML, "CalledInBy", CalledInBy)
            ' Typed values such as dates, integers, doubles and Booleans pass through WriteElement
            ' overloads; Deserialize converts that text back implicitly, so the two formats have
            ' to stay compatible.
            WriteElement(dispatchXML, "Complete", Complete)
            WriteElement(dispatchXML, "Customer", Customer)
            WriteElement(dispatchXML, "Dispatch", Dispatch)
            WriteElement(dispatchXML, "Invoice", Invoice)
            WriteElement(dispatchXML, "Job", Job)
            WriteElement(dispatchXML, "Location", Location)
            WriteElement(dispatchXML, "LogonDate", LogonDate)
            WriteElement(dispatchXML, "LogonName", LogonName)
            WriteElement(dispatchXML, "MultiTech", MultiTech)
            ' Uses Notes rather than WebNotes, so line endings are written exactly as stored.
            WriteElement(dispatchXML, "Notes", Notes)
            WriteElement(dispatchXML, "Priority", Priority)
            WriteElement(dispatchXML, "PurchaseOrder", PurchaseOrder)
            WriteElement(dispatchXML, "ReceivedBy", ReceivedBy)
            WriteElement(dispatchXML, "ReceivedDate", ReceivedDate)
            WriteElement(dispatchXML, "ReceivedTime", ReceivedTime)
            WriteElement(dispatchXML, "ServiceRequest1", ServiceRequest1)
            WriteElement(dispatchXML, "ServiceRequestDesc1", ServiceRequestDesc1)
            WriteElement(dispatchXML, "ServiceRequestTime1", ServiceRequestTime1)
            WriteElement(dispatchXML, "ServiceRequest2", ServiceRequest2)
            WriteElement(dispatchXML, "ServiceRequestDesc2", ServiceRequestDesc2)
            WriteElement(dispatchXML, "ServiceRequestTime2", ServiceRequestTime2)
            WriteElement(dispatchXML, "ServiceRequest3", ServiceRequest3)
            WriteElement(dispatchXML, "ServiceRequestDesc3", ServiceRequestDesc3)
            WriteElement(dispatchXML, "ServiceRequestTime3", ServiceRequestTime3)
            WriteElement(dispatchXML, "ServiceRequest4", ServiceRequest4)
            WriteElement(dispatchXML, "ServiceRequestDesc4", ServiceRequestDesc4)
            WriteElement(dispatchXML, "ServiceRequestTime4", ServiceRequestTime4)
            WriteElement(dispatchXML, "Skill", Skill)
            WriteElement(dispatchXML, "Sort", Sort)
            WriteElement(dispatchXML, "TechTime", TechTime)
            WriteElement(dispatchXML, "Terms", Terms)
            WriteElement(dispatchXML, "Zone", Zone)
            WriteElement(dispatchXML, "RequirePO", RequirePO)
            WriteElement(dispatchXML, "PriceCode", PriceCode)
            WriteElement(dispatchXML, "LaborRate", LaborRate)
            WriteElement(dispatchXML, "HelperRate", HelperRate)
            WriteElement(dispatchXML, "QuoteSource", QuoteSource)
            WriteElement(dispatchXML, "ServFreqFlag", ServFreqFlag)
            WriteElement(dispatchXML, "ServAgrOrderParts", Me.ServiceAgreementOrderParts)

            dispatchXML.WriteStartElement("Parts")
            ' The 1-based counter is shifted to a 0-based index; an empty collection still yields
            ' an empty Parts element.
            For count As Integer = 1 To Me.Parts.Count()
                Dim part As IDispatchPart = Me.Parts(count - 1)
                dispatchXML.WriteStartElement("Part")
                WriteElement(dispatchXML, "Description", part.Description)
                WriteElement(dispatchXML, "NoPrint", part.NoPrint)
                WriteElement(dispatchXML, "Product", part.Product)
                WriteElement(dispatchXML, "Quantity", part.Quantity)
                WriteElement(dispatchXML, "Price", part.Price)
                WriteElement(dispatchXML, "Warehouse", part.Warehouse)
                WriteElement(dispatchXML, "JobClass", part.JobClass)
                dispatchXML.WriteEndElement()
            Next
            dispatchXML.WriteEndElement()

            dispatchXML.WriteStartElement("Techs")
            ' Same 1-based loop; each tech's Counter is written so Deserialize can merge by it.
            For count As Integer = 1 To Me.Techs.Count()
                Dim tech As IDispatchTech = Me.Techs(count - 1)
                dispatchXML.WriteStartElement("Tech")
                WriteElement(dispatchXML, "Complete", tech.Complete)
                WriteElement(dispatchXML, "Counter", tech.Counter)
                WriteElement(dispatchXML, "DateOff", tech.DateOff)
                WriteElement(dispatchXML, "DispatchDate", tech.DispatchDate)
                WriteElement(dispatchXML, "Dispatcher", tech.Dispatcher)
                WriteElement(dispatchXML, "DispatchTime", tech.DispatchTime)
                WriteElement(dispatchXML, "Mobile", tech.Mobile)
                WriteElement(dispatchXML, "PromisedDate", tech.PromisedDate)
                WriteElement(dispatchXML, "Status", tech.Status)
                WriteElement(dispatchXML, "Tech", tech.Tech)
                WriteElement(dispatchXML, "TechName", tech.TechName)
                WriteElement(dispatchXML, "TechTime", tech.TechTime)
                WriteElement(dispatchXML, "TimeOff", tech.TimeOff)
                WriteElement(dispatchXML, "TimeOn", tech.TimeOn)
                WriteElement(dispatchXML, "TruePromisedDate", tech.TruePromisedDate)
                WriteElement(dispatchXML, "TruePromisedTime", tech.TruePromisedTime)
                WriteElement(dispatchXML, "Unassign", tech.Unassign)
                WriteElement(dispatchXML, "TimeEntryCreated", tech.TimeEntryCreated)
                WriteElement(dispatchXML, "HoursPayed", tech.HoursPayed)
                dispatchXML.WriteEndElement()
            Next
            dispatchXML.WriteEndElement()

            ' End the Dispatch element.
            dispatchXML.WriteEndElement()

            ' Close the document.
            dispatchXML.WriteEndDocument()

        End Using

        ' The StringBuilder is read after the Using block, when the writer has been flushed and
        ' closed.
        Return sb.ToString

    End Function

    ''' <summary>
    ''' The parameter named Dispatch hides the Dispatch property, so the body reaches the property
    ''' through Me.Dispatch.
    ''' </summary>
    Function Deserialize(ByVal Dispatch As XmlDocument) As Boolean

        Dim nodes As XmlNodeList

        ' LastChild is taken as the Dispatch element because a leading XML declaration is the
        ' document's first child; the element's name is not checked. An empty document or empty
        ' root returns False with nothing changed.
        If Dispatch.HasChildNodes AndAlso Dispatch.LastChild.HasChildNodes Then
            nodes = Dispatch.LastChild.ChildNodes
        Else
            Return False
        End If

        ' Values outside of the Dispatch and its subobjects
        Me.Agreement = ""
        ' Resets run before reading so fields absent from the XML end up at defaults; LogonDate,
        ' LogonName, ErrorDescription, Invoiced, ServFreqFlag and AHSDispatch are not reset and
        ' keep earlier values.
        Me.ServAgrPeriod = ""
        Me.TaskNo = ""
        Me.BillLocation = ""
        Me.CalledInBy = ""
        Me.Complete = Nothing
        Me.Customer = ""
        ' Going through the setter also clears the number held by Techs and Parts.
        Me.Dispatch = ""
        Me.Invoice = ""
        Me.Job = ""
        Me.Location = ""
        Me.MultiTech = ""
        Me.Notes = ""
        Me.Priority = ""
        Me.PurchaseOrder = ""
        Me.ReceivedBy = ""
        Me.ReceivedDate = Nothing
        Me.ReceivedTime = ""
        Me.ServiceRequest1 = ""
        Me.ServiceRequestDesc1 = ""
        Me.ServiceRequestTime1 = 0
        Me.ServiceRequest2 = ""
        Me.ServiceRequestDesc2 = ""
        Me.ServiceRequestTime2 = 0
        Me.ServiceRequest3 = ""
        Me.ServiceRequestDesc3 = ""
        Me.ServiceRequestTime3 = 0
        Me.ServiceRequest4 = ""
        Me.ServiceRequestDesc4 = ""
        Me.ServiceRequestTime4 = 0
        Me.Skill = ""
        Me.Sort = ""
        Me.TechTime = 0
        Me.Terms = ""
        Me.Zone = ""
        Me.RequirePO = False
        ' Restored to "A", matching the field's starting value and Clear.
        Me.PriceCode = "A"
        Me.LaborRate = 0.0R
        Me.HelperRate = 0.0R
        Me.QuoteSource = ""
        Me.ServiceAgreementOrderParts = False

        ' Elements are matched by local name in any order; unknown names are skipped, and a
        ' repeated element overwrites the earlier value.
        For Each node As XmlNode In nodes
            Select Case node.LocalName
                Case "Agreement" : Me.Agreement = node.InnerText
                Case "ServAgrPer" : Me.ServAgrPeriod = node.InnerText
                Case "TaskNo" : Me.TaskNo = node.InnerText
                Case "BillLocation" : Me.BillLocation = node.InnerText
                Case "CalledInBy" : Me.CalledInBy = node.InnerText
                ' Text reaches the setter through implicit conversion, so the pre-1900 rule still
                ' applies; empty or unparsable text throws InvalidCastException and leaves the
                ' record partly updated.
                Case "Complete" : Me.Complete = node.InnerText
                Case "Customer" : Me.Customer = node.InnerText
                Case "Dispatch" : Me.Dispatch = node.InnerText
                Case "Invoice" : Me.Invoice = node.InnerText
                Case "Job" : Me.Job = node.InnerText
                Case "Location" : Me.Location = node.InnerText
                Case "LogonDate" : Me.LogonDate = node.InnerText
                Case "LogonName" : Me.LogonName = node.InnerText
                Case "MultiTech" : Me.MultiTech = node.InnerText
                Case "Notes" : Me.Notes = node.InnerText
                Case "Priority" : Me.Priority = node.InnerText
                Case "PurchaseOrder" : Me.PurchaseOrder = node.InnerText
                Case "ReceivedBy" : Me.ReceivedBy = node.InnerText
                Case "ReceivedDate" : Me.ReceivedDate = node.InnerText
                Case "ReceivedTime" : Me.ReceivedTime = node.InnerText
                Case "ServiceRequest1" : Me.ServiceRequest1 = node.InnerText
                Case "ServiceRequest2" : Me.ServiceRequest2 = node.InnerText
                Case "ServiceRequest3" : Me.ServiceRequest3 = node.InnerText
                Case "ServiceRequest4" : Me.ServiceRequest4 = node.InnerText
                Case "ServiceRequestDesc1" : Me.ServiceRequestDesc1 = node.InnerText
                Case "ServiceRequestDesc2" : Me.ServiceRequestDesc2 = node.InnerText
                Case "ServiceRequestDesc3" : Me.ServiceRequestDesc3 = node.InnerText
                Case "ServiceRequestDesc4" : Me.ServiceRequestDesc4 = node.InnerText
                ' Converted implicitly like the dates; text such as "15" becomes 15, and
                ' non-numeric text throws.
                Case "ServiceRequestTime1" : Me.ServiceRequestTime1 = node.InnerText
                Case "ServiceRequestTime2" : Me.ServiceRequestTime2 = node.InnerText
                Case "ServiceRequestTime3" : Me.ServiceRequestTime3 = node.InnerText
                Case "ServiceRequestTime4" : Me.ServiceRequestTime4 = node.InnerText
                Case "Skill" : Me.Skill = node.InnerText
                Case "Sort" : Me.Sort = node.InnerText
                Case "TechTime" : Me.TechTime = node.InnerText
                Case "Terms" : Me.Terms = node.InnerText
                Case "Zone" : Me.Zone = node.InnerText
                ' From here to ServAgrOrderParts the backing fields are written directly, skipping
                ' the setters; InnerText is never Nothing, so no empty-string check is needed.
                Case "RequirePO" : m_RequirePO = node.InnerText
                Case "PriceCode" : m_PriceCode = node.InnerText
                Case "LaborRate" : m_LaborRate = node.InnerText
                Case "HelperRate" : m_HelperRate = node.InnerText
                Case "QuoteSource" : m_QuoteSource = node.InnerText
                Case "ServFreqFlag" : m_ServFreqFlag = node.InnerText
                Case "ServAgrOrderParts" : m_ServAgrOrderParts = node.InnerText
                Case "Parts"
                    ' Parts are replaced only when the element has children; an empty Parts
                    ' element, as written for an empty collection, leaves existing parts in place.
                    If node.HasChildNodes Then
                        Parts.Clear()
                        ' Every child node becomes a new part whatever its name, and unmatched
                        ' property names leave that part's defaults.
                        For Each part_node As XmlNode In node.ChildNodes
                            Dim part As IDispatchPart = New DispatchPart
                            For Each part_property As XmlNode In part_node.ChildNodes
                                Select Case part_property.LocalName
                                    Case "Description" : part.Description = part_property.InnerText
                                    Case "NoPrint" : part.NoPrint = part_property.InnerText
                                    Case "Product" : part.Product = part_property.InnerText
                                    Case "Quantity" : part.Quantity = part_property.InnerText
                                    Case "Price" : part.Price = part_property.InnerText
                                    Case "Warehouse" : part.Warehouse = part_property.InnerText
                                    Case "JobClass" : part.JobClass = part_property.InnerText
                                End Select
                            Next
                            Parts.Add(part)
                        Next
                    End If
                Case "Techs"
                    If node.HasChildNodes Then
                        ' A single existing entry with tech code "0000" is dropped before merging;
                        ' any other existing entries stay.
                        If Techs.Count = 1 AndAlso Techs(0).Tech = "0000" Then
                            Techs.Clear()
                        End If
                        For Each tech_node As XmlNode In node.ChildNodes
                            Dim tech As IDispatchTech = New DispatchTech
                            For Each tech_property As XmlNode In tech_node.ChildNodes
                                Select Case tech_property.LocalName
                                    Case "Complete" : tech.Complete = tech_property.InnerText
                                    Case "Counter" : tech.Counter = tech_property.InnerText
                                    Case "DateOff" : tech.DateOff = tech_property.InnerText
                                    Case "DispatchDate" : tech.DispatchDate = tech_property.InnerText
                                    Case "Dispatcher" : tech.Dispatcher = tech_property.InnerText
                                    Case "DispatchTime" : tech.DispatchTime = tech_property.InnerText
                                    Case "Mobile" : tech.Mobile = tech_property.InnerText
                                    Case "PromisedDate" : tech.PromisedDate = tech_property.InnerText
                                    Case "Status" : tech.Status = tech_property.InnerText
                                    Case "Tech" : tech.Tech = tech_property.InnerText
                                    Case "TechName" : tech.TechName = tech_property.InnerText
                                    Case "TechTime" : tech.TechTime = tech_property.InnerText
                                    Case "TimeOff" : tech.TimeOff = tech_property.InnerText
                                    Case "TimeOn" : tech.TimeOn = tech_property.InnerText
                                    Case "TruePromisedDate" : tech.TruePromisedDate = tech_property.InnerText
                                    Case "TruePromisedTime" : tech.TruePromisedTime = tech_property.InnerText
                                    Case "Unassign" : tech.Unassign = tech_property.InnerText
                                    Case "TimeEntryCreated" : tech.TimeEntryCreated = tech_property.InnerText
                                    Case "HoursPayed" : tech.HoursPayed = tech_property.InnerText
                                End Select
                            Next
                            ' Incoming techs are added only when no current entry has the same
                            ' Counter, so existing entries win: current counters 1, 2 plus
                            ' incoming 2, 3 give 1, 2 (old), 3.
                            Dim found As Boolean = False
                            For i As Integer = 1 To Techs.Count
                                Dim t As IDispatchTech = Techs(i - 1)
                                If t.Counter = tech.Counter Then
                                    found = True
                                    Exit For
                                End If
                            Next
                            If Not found Then
                                ' Added techs are searched on the next pass, so a repeated Counter
                                ' later in the same XML is skipped too.
                                Techs.Add(tech)
                            End If
                        Next
                    End If
            End Select
        Next

        ' True once the root had children, even if no element matched.
        Return True

    End Function

    <System.ComponentModel.DefaultValue(False)> _
    Property RequirePO() As Boolean
        Get
            Return m_RequirePO
        End Get
        Set(ByVal Value As Boolean)
            m_RequirePO = Value
        End Set
    End Property

    Property PriceCode() As String
        Get
            Return m_PriceCode
        End Get
        Set(ByVal Value As String)
            ' No Nothing check, unlike most string setters; Clear and Deserialize restore "A".
            m_PriceCode = Value
        End Set
    End Property


    <System.ComponentModel.DefaultValue(0.0R)> _
    Property LaborRate() As Double
        Get
            Return m_LaborRate
        End Get
        Set(ByVal Value As Double)
            m_LaborRate = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property CustomerTerms() As String
        Get
            Return m_CustomerTerms
        End Get
        Set(ByVal Value As String)
            ' Kept out of Serialize, Deserialize and Clear; only this setter changes it.
            m_CustomerTerms = Value
        End Set
    End Property


    <System.ComponentModel.DefaultValue(0.0R)> _
    Property HelperRate() As Double
        Get
            Return m_HelperRate
        End Get
        Set(ByVal Value As Double)
            m_HelperRate = Value
        End Set
    End Property

    '##ModelId=481FA40F0242
    Sub Clear()

        ' Goes through NewRecord's String setter, so True is converted to text and back to the
        ' Boolean flag.
        NewRecord = True
        Me.Agreement = ""
        Me.ServAgrPeriod = ""
        Me.TaskNo = ""
        BillLocation = ""
        CalledInBy = ""
        Complete = Nothing
        Customer = ""
        ' Clears the number in Techs and Parts too, before those collections are emptied below.
        Dispatch = ""
        Invoice = ""
        Invoiced = False
        Job = ""
        Location = ""
        MultiTech = ""
        Notes = ""
        Priority = ""
        PurchaseOrder = ""
        ReceivedBy = ""
        ReceivedDate = Nothing
        ReceivedTime = ""
        ServiceRequest1 = ""
        ServiceRequestDesc1 = ""
        ServiceRequestTime1 = 0
        ServiceRequest2 = ""
        ServiceRequestDesc2 = ""
        ServiceRequestTime2 = 0
        ServiceRequest3 = ""
        ServiceRequestDesc3 = ""
        ServiceRequestTime3 = 0
        ServiceRequest4 = ""
        ServiceRequestDesc4 = ""
        ServiceRequestTime4 = 0
        Skill = ""
        Sort = ""
        TechTime = 0
        Terms = ""
        Zone = ""
        AHSDispatch = False
        RequirePO = False
        PriceCode = "A"
        LaborRate = 0.0R
        HelperRate = 0.0R
        AgreementPeriod = ""
        AgreementType = ""
        ' Writes the field directly; the QuoteSource setter would store the same value.
        m_QuoteSource = ""
        ServFreqFlag = False
        ServiceAgreementOrderParts = False
        ' All three collections must be assigned; with OrgTechs empty, the comparison helpers find
        ' no matching Counter and report no change.
        Techs.Clear()
        Parts.Clear()
        OrgTechs.Clear()
    End Sub

#End Region

End Class

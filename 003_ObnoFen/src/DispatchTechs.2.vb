' DispatchTech records one technician's assignment on a dispatch: who, status, promised date and
' time, when dispatched, time on and off, completion, unassignment and pay flags. Dates are held
' as DateTime and clock values as separate strings, and WorkHours, TravelHours and TotalHours pair
' them through StringFormatVB.CombineDateTime and turn minute differences into hours.
' DispatchTechsBase keeps a list of these under a dispatch key with dispatcher, logon date,
' priority, terms and zone, and exposes it as an IList for XML serialization. Its Validate checks
' the date and time fields of the techs in list order and leaves the first failure message in
' ErrorDescription, while Load, Save and SetConnection are overridable hooks with empty bodies
' here.
Imports System.ComponentModel

<Serializable()> Public Class DispatchTech
    Implements IDispatchTech, IComparable
    ''' <summary>
    ''' Counter is a string here, so ordering is by text, not by number.
    ''' </summary>
    Private m_Counter As String = ""
    Private m_Tech As String = ""
    Private m_TechName As String = ""
    Private m_PromisedDate As String = ""
    Private m_TruePromisedTime As String = ""
    Private m_TechTime As Int32
    Private m_Status As String = ""
    ''' <summary>
    ''' DateTime fields left unset hold DateTime.MinValue, which the code compares against Nothing
    ''' to mean "no date".
    ''' </summary>
    Private m_DispatchDate As DateTime
    Private m_DispatchTime As String = ""
    Private m_Dispatcher As String = ""
    Private m_TimeOn As String = ""
    Private m_DateOff As DateTime
    Private m_TimeOff As String = ""
    Private m_Complete As String = ""
    Private m_Unassign As String = ""
    ' A real promised date and time comparing field
    Private m_TruePromisedDate As DateTime
    Private m_Mobile As Boolean
    Private m_TimeEntryCreated As Boolean
    Private m_HoursPayed As Double
    <DefaultValue("")> Public Property Complete() As String Implements IDispatchTech.Complete
        Get
            Return m_Complete
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Complete = Value
        End Set
    End Property
    Public Property Counter() As String Implements IDispatchTech.Counter
        Get
            Return m_Counter
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Counter = Value
        End Set
    End Property
    Public Property DispatchDate() As DateTime Implements IDispatchTech.DispatchDate
        Get
            Return m_DispatchDate
        End Get
        Set(ByVal Value As DateTime)
            ' A year before 1900 is cleared to Nothing, so such placeholder dates read back as
            ' unset and fail the Nothing checks in the hours properties and in Validate.
            If Value <> Nothing Then
                If Value.Year < 1900 Then Value = Nothing
            End If
            m_DispatchDate = Value
        End Set
    End Property
    <DefaultValue("")> Public Property Dispatcher() As String Implements IDispatchTech.Dispatcher
        Get
            Return m_Dispatcher
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Dispatcher = Value
        End Set
    End Property
    <DefaultValue("")> Public Property DispatchTime() As String Implements IDispatchTech.DispatchTime
        Get
            Return m_DispatchTime
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_DispatchTime = Value
        End Set
    End Property
    <DefaultValue(False)> Public Property Mobile() As Boolean Implements IDispatchTech.Mobile
        Get
            Return m_Mobile
        End Get
        Set(ByVal Value As Boolean)
            m_Mobile = Value
        End Set
    End Property
    Public Property Status() As String Implements IDispatchTech.Status
        Get
            Return m_Status
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Status = Value
        End Set
    End Property
    Public Property Tech() As String Implements IDispatchTech.Tech
        Get
            Return m_Tech
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Tech = Value
        End Set
    End Property
    <DefaultValue(0)> Public Property TechTime() As Int32 Implements IDispatchTech.TechTime
        Get
            Return m_TechTime
        End Get
        Set(ByVal Value As Int32)
            m_TechTime = Value
        End Set
    End Property
    <DefaultValue("")> Public Property TimeOff() As String Implements IDispatchTech.TimeOff
        Get
            Return m_TimeOff
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_TimeOff = Value
        End Set
    End Property
    <DefaultValue("")> Public Property TimeOn() As String Implements IDispatchTech.TimeOn
        Get
            Return m_TimeOn
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_TimeOn = Value
        End Set
    End Property
    Public Property TruePromisedDate() As DateTime Implements IDispatchTech.TruePromisedDate
        Get
            Return m_TruePromisedDate
        End Get
        Set(ByVal value As DateTime)
            If value <> Nothing Then
                ' Same rule as DispatchDate: years before 1900 become Nothing.
                If value.Year < 1900 Then value = Nothing
            End If
            m_TruePromisedDate = value

        End Set
    End Property
    <DefaultValue("")> Public Property TruePromisedTime() As String Implements IDispatchTech.TruePromisedTime
        Get
            Return m_TruePromisedTime
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_TruePromisedTime = Value
        End Set
    End Property
    <DefaultValue("")> Public Property Unassign() As String Implements IDispatchTech.Unassign
        Get
            Return m_Unassign
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Unassign = Value
        End Set
    End Property

    <DefaultValue("")>
    Public Property PromisedDate() As String Implements IDispatchTech.PromisedDate
        Get
            Return m_PromisedDate
        End Get
        Set(ByVal Value As String)
            ' Unlike the other string setters of this class, Nothing is stored as given here.
            m_PromisedDate = Value
        End Set
    End Property

    Public Property DateOff() As DateTime Implements IDispatchTech.DateOff
        Get
            Return m_DateOff
        End Get
        Set(ByVal Value As DateTime)
            If Value <> Nothing Then
                ' Same rule as DispatchDate: years before 1900 become Nothing, which the hours
                ' properties and Validate treat as no date off.
                If Value.Year < 1900 Then Value = Nothing
            End If
            m_DateOff = Value
        End Set
    End Property
    <DefaultValue("")> Public Property TechName() As String Implements IDispatchTech.TechName
        Get
            Return m_TechName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_TechName = Value
        End Set
    End Property
    <DefaultValue(0.0)> Public Property HoursPayed As Double Implements IDispatchTech.HoursPayed
        Get
            Return m_HoursPayed
        End Get
        Set(value As Double)
            m_HoursPayed = value
        End Set
    End Property
    <DefaultValue(False)> Public Property TimeEntryCreated As Boolean Implements IDispatchTech.TimeEntryCreated
        Get
            Return m_TimeEntryCreated

        End Get
        Set(value As Boolean)
            m_TimeEntryCreated = value
        End Set
    End Property
    ''' <summary>
    ''' XmlIgnore keeps this flag out of XML output, so after a serialize and deserialize round trip
    ''' it comes back False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    <DefaultValue(False)> Public Property CanDelete As Boolean '7/20/15
        Get
            Return m_bCanDelete
        End Get
        Set(value As Boolean)
            m_bCanDelete = value
        End Set
    End Property
    Private m_bCanDelete As Boolean = False

    ''' <summary>
    ''' Compares the other tech's Counter with this one's, ignoring case, which sorts descending:
    ''' with "A" here and "B" there, String.Compare("B", "A") is positive and "A" sorts after "B".
    ''' As text, "9" sorts before "10" in this order. obj must be a non-null DispatchTech.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        Dim result As Integer
        Dim oCompareAppt As DispatchTech = CType(obj, DispatchTech)
        result = String.Compare(oCompareAppt.Counter, Counter, True)
        Return result

    End Function

    ''' <summary>
    ''' Hours on site, from DispatchDate plus TimeOn to DateOff plus TimeOff; if any of the four is
    ''' unset the result is 0. Whole minutes are divided by 60, so 08:00 to 10:30 on one day gives
    ''' 150 / 60 = 2.5, and the result is negative if the end precedes the start. Because the string
    ''' setters store "" for Nothing, the Length tests do not throw even though And evaluates every
    ''' test.
    ''' </summary>
    Public ReadOnly Property WorkHours() As Double
        Get
            If DispatchDate <> Nothing And DateOff <> Nothing And TimeOn.Length > 0 And TimeOff.Length > 0 Then
                Dim dStart As Date = StringFormatVB.CombineDateTime(DispatchDate, TimeOn)
                Dim dEnd As Date = StringFormatVB.CombineDateTime(DateOff, TimeOff)
                Dim retva As Double = DateDiff(DateInterval.Minute, dStart, dEnd) / 60.0
                Return retva
            Else
                Return 0
            End If

        End Get
    End Property

    ''' <summary>
    ''' Travel time from DispatchTime to TimeOn, both taken on DispatchDate; dispatched at 07:45 and
    ''' on site at 08:30 gives 45 / 60 = 0.75.
    ''' </summary>
    Public ReadOnly Property TravelHours() As Double
        Get
            If DispatchDate <> Nothing And DispatchTime.Length > 0 And TimeOn.Length > 0 Then
                Dim dStart As Date = StringFormatVB.CombineDateTime(DispatchDate, DispatchTime)
                Dim dEnd As Date = StringFormatVB.CombineDateTime(DispatchDate, TimeOn)
                Dim retva As Double = DateDiff(DateInterval.Minute, dStart, dEnd) / 60.0
                Return retva
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Span from dispatch to time off, so with every field set it equals TravelHours plus
    ''' WorkHours: 07:45 to 10:30 gives 165 / 60 = 2.75, which is 0.75 travel plus 2.0 work from
    ''' 08:30.
    ''' </summary>
    Public ReadOnly Property TotalHours() As Double
        Get
            If DispatchDate <> Nothing And DispatchTime.Length > 0 And DateOff <> Nothing And TimeOn.Length > 0 And TimeOff.Length > 0 Then
                Dim dStart As Date = StringFormatVB.CombineDateTime(DispatchDate, DispatchTime)
                Dim dEnd As Date = StringFormatVB.CombineDateTime(DateOff, TimeOff)
                Dim retva As Double = DateDiff(DateInterval.Minute, dStart, dEnd) / 60.0
                Return retva
            Else
                Return 0
            End If
        End Get
    End Property
End Class

<Serializable()>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
<System.Xml.Serialization.XmlInclude(GetType(DispatchTech))>
Public Class DispatchTechsBase
    Private m_LogonDate As DateTime
    Private m_Dispatcher As String = ""
    Private m_Priority As String = ""
    Private m_Zone As String = ""
    Private m_Terms As String = ""
    ''' <summary>
    ''' Exposed through Techs as an IList; the property has no setter, so XmlSerializer fills this
    ''' same list when deserializing.
    ''' </summary>
    Private m_Techs As New List(Of DispatchTech)
    Private m_Dispatch As String = ""
    Private m_Err As String = ""

    ''' <summary>
    ''' Load and Save have empty bodies here, so they return the Boolean default False.
    ''' </summary>
    Public Overridable Function Load() As Boolean
    End Function
    Public Overridable Function Save() As Boolean
    End Function

    Public Overridable Sub SetConnection(ByRef Conn As Object)
    End Sub

    ''' <summary>
    ''' Walks Techs in order and stops at the first failing tech with its message in
    ''' ErrorDescription; an empty list passes. A tech without a DispatchDate may carry no TimeOn,
    ''' TimeOff or DateOff.
    ''' </summary>
    Public Overridable Function Validate() As Boolean
        For Each oTech As DispatchTech In Techs
            If oTech.DispatchDate = Nothing Then
                If String.IsNullOrEmpty(oTech.TimeOn) = False Or String.IsNullOrEmpty(oTech.TimeOff) = False Or oTech.DateOff <> Nothing Then
                    m_Err = "Dispatch date is not set"
                    Return False
                End If

            End If
            ' Applies to every tech, dispatched or not: for example, a DispatchDate set with
            ' TimeOff "10:30" but no DateOff fails here.
            If oTech.DateOff = Nothing AndAlso Len(oTech.TimeOff) > 0 Then
                m_Err = "If time off for a tech is set, date off job dispatch must also be set"
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' XmlArray with XmlArrayItem(DispatchTech) writes each element as a DispatchTech. The getter
    ''' returns the live List(Of DispatchTech), whose IList.Add throws ArgumentException for objects
    ''' of any other type.
    ''' </summary>
    <System.Xml.Serialization.XmlArray()> _
    <System.Xml.Serialization.XmlArrayItem(GetType(DispatchTech))> _
    Public ReadOnly Property Techs As System.Collections.IList
        Get
            Return m_Techs
        End Get
    End Property

    <DefaultValue("")> Public Property Dispatch() As String
        Get
            Return m_Dispatch
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Dispatch = Value
        End Set
    End Property

    ''' <summary>
    ''' Only empties the list; the class does not implement IDisposable.
    ''' </summary>
    Public Sub Dispose()
        m_Techs.Clear()
    End Sub
    Public Sub Clear()
        m_Techs.Clear()
    End Sub
    Public Function Count() As Integer
        Return m_Techs.Count
    End Function
    ''' <summary>
    ''' Indexes straight into the list, so an index outside 0 to Count-1 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As DispatchTech
        Get
            Return m_Techs.Item(Index)
        End Get
    End Property

    ''' <summary>
    ''' The Object overload casts and calls this one, and the call dispatches virtually, so an
    ''' override here also covers additions made through Add(Object).
    ''' </summary>
    Public Overridable Sub Add(ByRef Tech As DispatchTech)
        m_Techs.Add(Tech)
    End Sub

    ''' <summary>
    ''' XmlSerializer-style Add(Object); a non-DispatchTech argument throws InvalidCastException.
    ''' </summary>
    Public Overridable Sub Add(item As Object)
        Call Add(DirectCast(item, DispatchTech))
    End Sub
    ''' <summary>
    ''' Settable, unlike in DispatchPartsBase, so callers can set or clear the message that Validate
    ''' leaves.
    ''' </summary>
    <DefaultValue("")> _
    Public Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
        Set(ByVal Value As String)
            m_Err = Value
        End Set
    End Property
    <DefaultValue("")> _
    Public Property Dispatcher() As String
        Get
            Return m_Dispatcher
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Dispatcher = Value
        End Set
    End Property
    'Storing the log on date and time with the dispatch
    Public Property LogonDate As DateTime
        Get
            Return m_LogonDate
        End Get
        Set(value As DateTime)
            ' Years up to and including 1900 become Nothing here, one year more than the DateTime
            ' setters of DispatchTech clear.
            If value <> Nothing Then
                If value.Year <= 1900 Then
                    value = Nothing
                End If
            End If
            m_LogonDate = value
        End Set
    End Property

    <DefaultValue("")> _
    Public Property Priority() As String
        Get
            Return m_Priority
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Priority = Value
        End Set
    End Property

    <DefaultValue("")> _
    Public Property Terms() As String
        Get
            Return m_Terms
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Terms = Value
        End Set
    End Property
    <DefaultValue("")> _
    Public Property Zone() As String
        Get
            Return m_Zone
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Zone = Value
        End Set
    End Property
End Class

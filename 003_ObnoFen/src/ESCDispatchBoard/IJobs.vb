' Describes a dispatch board's job list as a cursor over indexed records. LoadJobs, given a filter
' string and a crew flag, or Add fills it; MoveFirst, MoveNext, Move and EOF walk the position
' held in CurrentRecord, while the indexed properties read or change one job directly.
' SetStatusObj hands it an IStatus list, and SortOrder picks one of two orderings.
Namespace ESCDispatchBoard
Public Interface IJobs
    ''' <summary>
    ''' Latitude and Longitude are declared as Integer, so coordinates pass as whole numbers.
    ''' </summary>
    Sub Add(JobID As Integer, Name As String, LineID As Integer, CustName As String, Addr As String, Addr2 As String, City As String, State As String, Zip As String, DateStart As Date, Duration As Integer, TechID As String, StatusID As Integer, PriorityID As Integer, Mobile As Boolean, Caption1 As String, Caption2 As String, POReceived As Boolean, PropertyArray As String, Latitude As Integer, Longitude As Integer)
    Sub Clear()
    Sub ClearVB()
    Function Count() As Integer
    Property CurrentRecord As Integer
    Function EOF() As Boolean
    ReadOnly Property LineID(Index As Integer) As Integer
    Property StatusID(Index As Integer) As Integer
    ReadOnly Property IconClass() As clsImages.eImage
    Property TechID(Index As Integer) As String
    Property DateStart(Index As Integer) As Date
    ''' <summary>
    ''' The three Modify methods name the job by the ArrayRef value rather than by JobID.
    ''' </summary>
    Sub ModifyDuration(ArrayRef As Integer, Duration As Integer)
    Sub ModifyTechAndStartDate(ArrayRef As Integer, TechID As String, NewDate As Date)
    ''' <summary>
    ''' RetVal is ByRef so the implementation can report a result value back to the caller.
    ''' </summary>
    Sub ModifyStatus(ArrayRef As Integer, StatusID As Integer, ByRef RetVal As Integer)
    Sub Move(Record As Integer)
    Sub MoveFirst()
    Sub MoveNext()
    ReadOnly Property SavedJobID() As Integer
    ReadOnly Property SavedLineID() As Integer
    Sub LoadJobs(Filter As String, LoadCrew As Boolean)
    ReadOnly Property CustName(Index As Integer) As String
    ReadOnly Property Name(Index As Integer) As String
    Property Duration(Index As Integer) As Integer
    ReadOnly Property CrewMember(Index As Integer) As Boolean
    ReadOnly Property OffBoard(Index As Integer) As Boolean
    ReadOnly Property PriorityID(Index As Integer) As Integer
    ReadOnly Property Addr(Index As Integer) As String
    ReadOnly Property Addr2(Index As Integer) As String
    ReadOnly Property City(Index As Integer) As String
    ReadOnly Property State(Index As Integer) As String
    ReadOnly Property Zip(Index As Integer) As String
    ReadOnly Property Caption1(Index As Integer) As String
    ReadOnly Property Caption2(Index As Integer) As String
    ReadOnly Property Latitude(Index As Integer) As Integer
    ReadOnly Property Longitude(Index As Integer) As Integer
    ReadOnly Property Mobile(Index As Integer) As Boolean
    ReadOnly Property POReceived(Index As Integer) As Boolean
    ReadOnly Property PropertyArray(Index As Integer) As String

    Overloads Sub TransferToTech(ArrayRef As Integer, TechID As String)

    ''' <summary>
    ''' DateAndTime is 0 and ActiveJob is 1, since unvalued members number from zero.
    ''' </summary>
    Enum SortOrderEnum
        DateAndTime
        ActiveJob
    End Enum
    Property SortOrder As SortOrderEnum
    Sub SetStatusObj(StatusObj As IStatus)

    ''' <summary>
    ''' IJobs does not inherit IDisposable, so a Using block cannot take it and callers must call
    ''' Dispose themselves.
    ''' </summary>
    Sub Dispose()
End Interface
End Namespace

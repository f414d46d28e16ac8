''' <summary>
''' Keeps an in-memory table of statuses with a cursor that picks one of them, for the IStatus
''' interface. Entries live in an array that always ends with one spare slot: AddStatus fills that
''' slot and then grows the array by one, so Count is Length - 1 and the searches stop before the
''' last slot. SelectByID and SelectByTag move the cursor to the first match, and the read-only
''' properties report the entry under the cursor.
''' </summary>
Public Class Status
    Implements RENBEDORDispatchBoard.IStatus

    Private Structure StatusStruct
        Dim ID As Integer
        Dim Name As String
        Dim StatusClass As RENBEDORDispatchBoard.IStatus.eStatusClass
        Dim Billable As Boolean
        Dim Order As Integer
        Dim Icon As ObnoFen.clsImages.eImage
        Dim IconLate As ObnoFen.clsImages.eImage
        Dim IconMobile As ObnoFen.clsImages.eImage
        Dim Tag As String
    End Structure
    Private aStatus() As StatusStruct
    Private iSelected As Integer

    ''' <summary>
    ''' Example: after New the array has one slot and Count is 0. Two AddStatus calls leave entries
    ''' at 0 and 1, a spare at 2, and Count 2. Duplicate IDs or tags are accepted, and the searches
    ''' find the earliest one.
    ''' </summary>
    Public Sub AddStatus(ByVal ID As Integer, ByVal Name As String, ByVal StatusClass As RENBEDORDispatchBoard.IStatus.eStatusClass, _
    ByVal Billable As Boolean, ByVal Icon As ObnoFen.clsImages.eImage, ByVal IconLate As ObnoFen.clsImages.eImage, _
    ByVal IconMobile As ObnoFen.clsImages.eImage, ByVal Tag As String) Implements RENBEDORDispatchBoard.IStatus.AddStatus

        Dim nIndex As Integer = aStatus.Length - 1
        aStatus(nIndex).Name = Name
        aStatus(nIndex).ID = ID
        aStatus(nIndex).StatusClass = StatusClass
        aStatus(nIndex).Billable = Billable
        aStatus(nIndex).Icon = Icon
        aStatus(nIndex).IconLate = IconLate
        aStatus(nIndex).IconMobile = IconMobile
        aStatus(nIndex).Tag = Tag


        ReDim Preserve aStatus(nIndex + 1)
    End Sub

#Region "IStatus Implementation"
    ReadOnly Property Billable() As Boolean Implements RENBEDORDispatchBoard.IStatus.Billable
        Get
            Return aStatus(iSelected).Billable
        End Get
    End Property

    ''' <summary>
    ''' Clear and Dispose both shrink the array to a single spare slot and move the cursor back to
    ''' 0.
    ''' </summary>
    Sub Clear() Implements RENBEDORDispatchBoard.IStatus.Clear
        iSelected = 0
        ReDim aStatus(0)
    End Sub

    Function Count() As Integer Implements RENBEDORDispatchBoard.IStatus.Count
        Return aStatus.Length - 1
    End Function

    Sub Dispose() Implements RENBEDORDispatchBoard.IStatus.Dispose
        iSelected = 0
        ReDim aStatus(0)
    End Sub

    ReadOnly Property Icon() As clsImages.eImage Implements RENBEDORDispatchBoard.IStatus.Icon
        Get
            Return aStatus(iSelected).Icon
        End Get
    End Property

    ReadOnly Property IconLate() As clsImages.eImage Implements RENBEDORDispatchBoard.IStatus.IconLate
        Get
            Return aStatus(iSelected).IconLate
        End Get
    End Property

    ReadOnly Property IconMobile() As clsImages.eImage Implements RENBEDORDispatchBoard.IStatus.IconMobile
        Get
            Return aStatus(iSelected).IconMobile
        End Get
    End Property

    ReadOnly Property ID() As Integer Implements RENBEDORDispatchBoard.IStatus.ID
        Get
            Return aStatus(iSelected).ID
        End Get
    End Property

    ''' <summary>
    ''' Does nothing; statuses only arrive through AddStatus.
    ''' </summary>
    Sub Load() Implements RENBEDORDispatchBoard.IStatus.Load

    End Sub

    ReadOnly Property Name() As String Implements RENBEDORDispatchBoard.IStatus.Name
        Get
            Return aStatus(iSelected).Name
        End Get
    End Property

    Overloads Function SelectByID(ByVal ID As Integer) As Boolean Implements RENBEDORDispatchBoard.IStatus.SelectByID
        Dim nIndex As Integer
        For nIndex = 0 To aStatus.Length - 2
            If aStatus(nIndex).ID = ID Then
                iSelected = nIndex
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The setter accepts any value without a range check. The spare slot reads as Nothing, 0 or
    ''' False, and an index beyond it makes the property getters throw. With no statuses added, the
    ''' cursor at 0 points at the spare slot.
    ''' </summary>
    Property Selected() As Integer Implements RENBEDORDispatchBoard.IStatus.Selected
        Get
            Return iSelected
        End Get
        Set(ByVal Value As Integer)
            iSelected = Value
        End Set
    End Property

    ReadOnly Property StatusClass() As RENBEDORDispatchBoard.IStatus.eStatusClass
        Get
            Return aStatus(iSelected).StatusClass
        End Get
    End Property

    Public Sub New()
        iSelected = 0
        ReDim aStatus(0)
    End Sub

    ''' <summary>
    ''' Compares with the VB = operator, so case handling follows Option Compare, and a Nothing tag
    ''' matches an empty one.
    ''' </summary>
    Public Overloads Function SelectByTag(ByVal Tag As String) As Boolean Implements RENBEDORDispatchBoard.IStatus.SelectByTag
        Dim nIndex As Integer
        For nIndex = 0 To aStatus.Length - 2
            If aStatus(nIndex).Tag = Tag Then
                iSelected = nIndex
                Return True
            End If
        Next
        Return False
    End Function
#End Region


End Class

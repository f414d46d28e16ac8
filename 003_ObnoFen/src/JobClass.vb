' Holds an in-memory list of dispatch jobs behind the IJobs interface, with a record cursor, field
' accessors by index, and change requests raised as events. Callers fill the list with Add after
' construction or ClearVB, walk it with MoveFirst, MoveNext and EOF, and read fields by explicit
' index or, for IconClass, at the cursor position iSelected. IconClass also needs SetStatusObj to
' supply a Status object first. ModifyDuration, ModifyStatus, ModifyTechAndStartDate and
' TransferToTech do not change the array; they pass the request to event handlers, while the
' DateStart, Duration, StatusID and TechID setters write straight into a record.
Imports ObnoFen.ESCDispatchBoard

#Region "  Definitions Module  "
Public Class JobClass
	Implements RENBEDORDispatchBoard.IJobs

#Region "  Classes Defined Here  "

    ''' <summary>
    ''' One job record. Add fills every field except CrewMember and OffBoard, so those read False
    ''' for records added through Add.
    ''' </summary>
    Private Structure JobStruct
        Dim JobID As Integer
        Dim Name As String
        Dim LineID As Integer
        Dim CustName As String
        Dim Addr As String
        Dim Addr2 As String
        Dim City As String
        Dim State As String
        Dim Zip As String
        Dim Latitude As Integer
        Dim Longitude As Integer
        Dim DateStart As DateTime
        Dim Duration As Integer
        Dim TechID As String
        Dim StatusID As Integer
        Dim PriorityID As Integer
        Dim CrewMember As Boolean
        Dim OffBoard As Boolean
        Dim Mobile As Boolean
        Dim Caption1 As String
        Dim Caption2 As String
        Dim POReceived As Boolean
        Dim PropertyArray As String
    End Structure


    ''' <summary>
    ''' The array always holds one spare trailing slot after the real records, so Length - 1 is the
    ''' record count and index Length - 1 is where the next Add writes. An empty list is a
    ''' one-element array, as set by New, ClearVB and Dispose.
    ''' </summary>
    Private aJobs() As JobStruct
	''' <summary>
	''' Cursor index that IconClass reads and that Move, MoveFirst, MoveNext and CurrentRecord
	''' change; it is not bounds-checked when set directly.
	''' </summary>
	Private iSelected As Integer = 0
	''' <summary>
	''' Only MoveFirst and MoveNext set this flag; Move, CurrentRecord and ClearVB leave it as it
	''' was.
	''' </summary>
	Private bEOF As Boolean = False
	''' <summary>
	''' Status lookup used by IconClass; it stays Nothing until SetStatusObj is called.
	''' </summary>
	Dim objStatus As Status
	''' <summary>
	''' SavedJobID and SavedLineID return these values as they are; both start at 0.
	''' </summary>
	Dim iSavedJobID As Integer = 0
	Dim iSavedLineID As Integer = 0

    ''' <summary>
    ''' Writes into the spare slot and then grows the array by one with ReDim Preserve, so a new
    ''' spare slot follows the new record. Example: with two records Length is 3, the job goes to
    ''' index 2, and the array becomes length 4, so Count returns 3. Add makes no duplicate check on
    ''' JobID or LineID.
    ''' </summary>
    Public Sub Add(ByVal JobID As Integer, ByVal Name As String, ByVal LineID As Integer, ByVal CustName As String, ByVal Addr As String, ByVal Addr2 As String, ByVal City As String, ByVal State As String, ByVal Zip As String, ByVal DateStart As DateTime, ByVal Duration As Integer, ByVal TechID As String, ByVal StatusID As Integer, ByVal PriorityID As Integer, ByVal Mobile As Boolean, ByVal Caption1 As String, ByVal Caption2 As String, ByVal POReceived As Boolean, ByVal PropertyArray As String, ByVal Latitude As Integer, ByVal Longitude As Integer) Implements IJobs.Add
		Dim i As Integer = aJobs.Length - 1

		aJobs(i).JobID = JobID
		aJobs(i).Name = Name
		aJobs(i).LineID = LineID
		aJobs(i).CustName = CustName
		aJobs(i).Addr = Addr
		aJobs(i).Addr2 = Addr2
		aJobs(i).City = City
		aJobs(i).State = State
		aJobs(i).Zip = Zip
		aJobs(i).DateStart = DateStart
		aJobs(i).Duration = Duration
		aJobs(i).TechID = TechID
		aJobs(i).StatusID = StatusID
		aJobs(i).PriorityID = PriorityID
		aJobs(i).Mobile = Mobile
		aJobs(i).Caption1 = Caption1
		aJobs(i).Caption2 = Caption2
		aJobs(i).POReceived = POReceived
        aJobs(i).PropertyArray = PropertyArray
        aJobs(i).Latitude = Latitude
        aJobs(i).Longitude = Longitude
        ReDim Preserve aJobs(i + 1)
	End Sub

	Shadows ReadOnly Property Addr(ByVal Index As Integer) As String Implements IJobs.Addr
		Get
			' Any failed lookup, such as an index below 0 or past the spare slot, returns an empty
			' string, as in the other getters. Index Count() is the spare slot and is in range, so
			' it returns Nothing instead.
			Try
				Addr = aJobs(Index).Addr
			Catch ex As Exception
				Addr = ""
			End Try
		End Get
	End Property

	Shadows ReadOnly Property Addr2(ByVal Index As Integer) As String Implements IJobs.Addr2
		Get
			Try
				Addr2 = aJobs(Index).Addr2
			Catch ex As Exception
				Addr2 = ""
			End Try
		End Get
	End Property

	Shadows ReadOnly Property City(ByVal Index As Integer) As String Implements IJobs.City
		Get
			Try
				City = aJobs(Index).City
			Catch ex As Exception
				City = ""
			End Try
		End Get
	End Property

	Shadows Sub Clear() Implements IJobs.Clear
	End Sub

	''' <summary>
	''' Drops every record and rewinds the cursor but leaves bEOF unchanged, so call MoveFirst
	''' before iterating again.
	''' </summary>
	Sub ClearVB() Implements IJobs.ClearVB
        ReDim aJobs(0)
		iSelected = 0
	End Sub

    ''' <summary>
    ''' Leaves out the spare slot: a freshly cleared list has Length 1 and returns 0.
    ''' </summary>
    Public Function Count() As Integer Implements IJobs.Count
        Count = aJobs.Length - 1
    End Function

    Shadows ReadOnly Property CrewMember(ByVal Index As Integer) As Boolean Implements IJobs.CrewMember
        Get
            Try
                CrewMember = aJobs(Index).CrewMember
            Catch ex As Exception
                CrewMember = False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the cursor with no range check. If the index falls outside the array,
    ''' IconClass throws internally and returns eImageNone.
    ''' </summary>
    Shadows Property CurrentRecord() As Integer Implements IJobs.CurrentRecord
        Get
            CurrentRecord = iSelected
        End Get
        Set(ByVal Value As Integer)
            iSelected = Value
        End Set
    End Property

    Shadows ReadOnly Property CustName(ByVal Index As Integer) As String Implements IJobs.CustName
        Get
            Try
                CustName = aJobs(Index).CustName
            Catch ex As Exception
                CustName = ""
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The getter falls back to today's date on a bad index. The setter has no Try, so writing to
    ''' an index outside the array throws IndexOutOfRangeException, as do the Duration, StatusID and
    ''' TechID setters.
    ''' </summary>
    Shadows Property DateStart(ByVal Index As Integer) As Date Implements IJobs.DateStart
        Get
            Try
                DateStart = aJobs(Index).DateStart
            Catch ex As Exception
                DateStart = Date.Today
            End Try
        End Get
        Set(ByVal Value As Date)
            aJobs(Index).DateStart = Value
        End Set
    End Property

    Shadows Property Duration(ByVal Index As Integer) As Integer Implements IJobs.Duration
        Get
            Try
                ' Caps the value that is read, not the value that is stored: a stored 12000 reads
                ' as 10000 while the record still holds 12000. Negative values pass through
                ' unchanged.
                If aJobs(Index).Duration > 10000 Then
                    Return 10000
                Else
                    Return aJobs(Index).Duration
                End If
            Catch ex As Exception
                Return 0
            End Try
        End Get
        Set(ByVal Value As Integer)
            aJobs(Index).Duration = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the flag set by MoveFirst and MoveNext. It becomes True when MoveNext is called
    ''' while already on the last record, not when the cursor moves onto it.
    ''' </summary>
    Shadows Function EOF() As Boolean Implements IJobs.EOF
		EOF = bEOF
	End Function

    ''' <summary>
    ''' Chooses an icon for the record at the cursor iSelected, not for an index argument. The
    ''' record's StatusID is looked up in objStatus. If the lookup fails, or anything throws (for
    ''' example objStatus is still Nothing before SetStatusObj), the result is eImageNone.
    ''' </summary>
    Overridable ReadOnly Property IconClass() As clsImages.eImage Implements IJobs.IconClass
        Get
            Try
                If objStatus.SelectByID(aJobs(iSelected).StatusID) Then
                    ' Complete and off-job statuses show the PO-received icon when POReceived is
                    ' set, and the status icon otherwise.
                    If objStatus.StatusClass = RENBEDORDispatchBoard.IStatus.eStatusClass.eComplete Or objStatus.StatusClass = RENBEDORDispatchBoard.IStatus.eStatusClass.eOffJob Then
                        If aJobs(iSelected).POReceived Then
                            Return clsImages.eImage.eImageIconPOReceived
                        Else
                            Return objStatus.Icon
                        End If
                    ElseIf objStatus.StatusClass = RENBEDORDispatchBoard.IStatus.eStatusClass.eInactive Then
                        If aJobs(iSelected).Mobile Then
                            Return objStatus.IconMobile
                        Else
                            If aJobs(iSelected).DateStart < Now Then
                                Return objStatus.IconLate
                            Else
                                Return objStatus.Icon
                            End If
                        End If
                    Else
                        ' All other status classes use the plain status icon, whatever the job's
                        ' flags.
                        Return objStatus.Icon
                    End If
                Else
                    Return clsImages.eImage.eImageNone
                End If
            Catch ex As Exception
                Return clsImages.eImage.eImageNone
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Default property, so jobs(i) reads the job ID. It is not part of IJobs, and a bad index
    ''' reads as -1.
    ''' </summary>
    Default Shadows ReadOnly Property JobID(ByVal Index As Integer) As Integer
        Get
            Try
                JobID = aJobs(Index).JobID
            Catch ex As Exception
                JobID = -1
            End Try
        End Get
    End Property

    Shadows ReadOnly Property LineID(ByVal Index As Integer) As Integer Implements IJobs.LineID
        Get
            Try
                LineID = aJobs(Index).LineID
            Catch ex As Exception
                LineID = 0
            End Try
        End Get
    End Property

    Shadows Sub LoadJobs(ByVal Filter As String, ByVal LoadCrew As Boolean) Implements IJobs.LoadJobs

	End Sub

	''' <summary>
	''' Only raises the event; this class does not change aJobs here, so any change to the stored
	''' record is left to the handlers.
	''' </summary>
	Public Event ModifyDurationEvent(ByVal ArrayRef As Integer, ByVal Duration As Integer)
	Sub ModifyDuration(ByVal ArrayRef As Integer, ByVal Duration As Integer) Implements IJobs.ModifyDuration
		RaiseEvent ModifyDurationEvent(ArrayRef, Duration)
	End Sub

	''' <summary>
	''' RetVal is passed ByRef to the handlers, so the caller sees whatever a handler assigns after
	''' ModifyStatus returns. With no handler attached, RetVal keeps the caller's value.
	''' </summary>
	Public Event ModifyStatusEvent(ByVal ArrayRef As Integer, ByVal StatusID As Integer, ByRef RetVal As Integer)
	Sub ModifyStatus(ByVal ArrayRef As Integer, ByVal StatusID As Integer, ByRef RetVal As Integer) Implements IJobs.ModifyStatus
		RaiseEvent ModifyStatusEvent(ArrayRef, StatusID, RetVal)
	End Sub

	''' <summary>
	''' ArrayRef is passed through without a check; neither TechID nor DateStart in the record is
	''' updated here.
	''' </summary>
	Public Event ModifyTechAndStartDateEvent(ByVal ArrayRef As Integer, ByVal TechID As String, ByVal NewDate As DateTime)
	Sub ModifyTechAndStartDate(ByVal ArrayRef As Integer, ByVal TechID As String, ByVal NewDate As DateTime) Implements IJobs.ModifyTechAndStartDate
		RaiseEvent ModifyTechAndStartDateEvent(ArrayRef, TechID, NewDate)
	End Sub

	''' <summary>
	''' Sets the cursor with no range check and leaves bEOF unchanged.
	''' </summary>
	Shadows Sub Move(ByVal Record As Integer) Implements IJobs.Move
		Me.iSelected = Record
	End Sub

	''' <summary>
	''' Rewinds to the first record and sets EOF at once when the list is empty: with only the spare
	''' slot, Length - 1 is 0, and 0 &gt;= 0 marks EOF.
	''' </summary>
	Shadows Sub MoveFirst() Implements IJobs.MoveFirst
		iSelected = 0
		bEOF = False
		If iSelected >= aJobs.Length - 1 Then bEOF = True
	End Sub

	''' <summary>
	''' The last real record is at Length - 2, so moving onto it does not set EOF; the next call
	''' sets it and leaves iSelected on that record. Example: three records give Length 4; from
	''' index 2, 2 &gt;= 2 sets EOF and the cursor stays at 2.
	''' </summary>
	Shadows Sub MoveNext() Implements IJobs.MoveNext
		If iSelected >= aJobs.Length - 2 Then
			bEOF = True
		Else
			iSelected += 1
			bEOF = False
		End If
	End Sub

	Shadows ReadOnly Property Name(ByVal Index As Integer) As String Implements IJobs.Name
		Get
			Try
				Name = aJobs(Index).Name
			Catch ex As Exception
				Name = ""
			End Try
		End Get
	End Property

	Shadows ReadOnly Property OffBoard(ByVal Index As Integer) As Boolean Implements IJobs.OffBoard
		Get
			Try
				OffBoard = aJobs(Index).OffBoard
			Catch ex As Exception
				OffBoard = False
			End Try
		End Get
	End Property

	Shadows ReadOnly Property PriorityID(ByVal Index As Integer) As Integer Implements IJobs.PriorityID
		Get
			Try
				PriorityID = aJobs(Index).PriorityID
			Catch ex As Exception
				PriorityID = -1
			End Try
		End Get
	End Property

	Shadows ReadOnly Property SavedJobID() As Integer Implements IJobs.SavedJobID
		Get
			Return Me.iSavedJobID
		End Get
	End Property

	Shadows ReadOnly Property SavedLineID() As Integer Implements IJobs.SavedLineID
		Get
			Return Me.iSavedLineID
		End Get
	End Property

	''' <summary>
	''' CType needs the concrete Status type; any other IStatus implementation throws
	''' InvalidCastException here.
	''' </summary>
	Shadows Sub SetStatusObj(ByVal StatusObj As RENBEDORDispatchBoard.IStatus) Implements IJobs.SetStatusObj
		objStatus = CType(StatusObj, Status)
	End Sub

	''' <summary>
	''' Only stores and returns the value; aJobs stays in the order the jobs were added.
	''' </summary>
	Shadows Property SortOrder() As IJobs.SortOrderEnum Implements IJobs.SortOrder
		Get
			Return eSortOrder
		End Get
		Set(ByVal Value As IJobs.SortOrderEnum)
			eSortOrder = Value
		End Set
	End Property
	Dim eSortOrder As IJobs.SortOrderEnum

	Shadows ReadOnly Property State(ByVal Index As Integer) As String Implements IJobs.State
		Get
			Try
				State = aJobs(Index).State
			Catch ex As Exception
				State = ""
			End Try
		End Get
	End Property

    Shadows Property StatusID(ByVal Index As Integer) As Integer Implements IJobs.StatusID
        Get
            Try
                StatusID = aJobs(Index).StatusID
            Catch ex As Exception
                StatusID = -1
            End Try
        End Get
        Set(ByVal Value As Integer)
            aJobs(Index).StatusID = Value
        End Set
    End Property

    Shadows Property TechID(ByVal Index As Integer) As String Implements IJobs.TechID
        Get
            Try
                TechID = aJobs(Index).TechID
            Catch ex As Exception
                TechID = ""
            End Try
        End Get
        Set(ByVal Value As String)
            aJobs(Index).TechID = Value
        End Set
    End Property

    Public Event TransferToTechEvent(ByVal ArrayRef As Integer, ByVal TechID As String)
	''' <summary>
	''' Only raises the event; the record's TechID stays as it was unless a handler changes it.
	''' </summary>
	Sub TransferToTech(ByVal ArrayRef As Integer, ByVal TechID As String) Implements IJobs.TransferToTech
		RaiseEvent TransferToTechEvent(ArrayRef, TechID)
	End Sub

	Shadows ReadOnly Property Zip(ByVal Index As Integer) As String Implements IJobs.Zip
		Get
			Try
				Zip = aJobs(Index).Zip
			Catch ex As Exception
				Zip = ""
			End Try
		End Get
	End Property

	''' <summary>
	''' Starts with the spare slot only, so Count is 0 and the first Add writes to index 0.
	''' </summary>
	Sub New()
		ReDim aJobs(0)
		iSelected = 0
	End Sub

	''' <summary>
	''' Empties the list the same way ClearVB does; objStatus and bEOF are kept.
	''' </summary>
	Sub Dispose() Implements IJobs.Dispose
		ReDim aJobs(0)
		iSelected = 0
	End Sub

	Shadows ReadOnly Property Caption1(ByVal Index As Integer) As String Implements IJobs.Caption1
		Get
			Try
				Caption1 = aJobs(Index).Caption1
			Catch ex As Exception
				Caption1 = ""
			End Try
		End Get
	End Property

	Shadows ReadOnly Property Caption2(ByVal Index As Integer) As String Implements IJobs.Caption2
		Get
			Try
				Caption2 = aJobs(Index).Caption2
			Catch ex As Exception
				Caption2 = ""
			End Try
		End Get
	End Property

	Shadows ReadOnly Property Mobile(ByVal Index As Integer) As Boolean Implements IJobs.Mobile
		Get
			Try
				Mobile = aJobs(Index).Mobile
			Catch ex As Exception
				' Nothing converts to False for a Boolean, so a bad index reads as False, as in
				' POReceived.
				Mobile = Nothing
			End Try
		End Get
	End Property

	Shadows ReadOnly Property PropertyArray(ByVal Index As Integer) As String Implements IJobs.PropertyArray
		Get
			Try
				PropertyArray = aJobs(Index).PropertyArray
			Catch ex As Exception
				PropertyArray = ""
			End Try
		End Get
	End Property

    ''' <summary>
    ''' Returns the whole number passed to Add, with no scaling here; a bad index reads as 0.
    ''' </summary>
    Shadows ReadOnly Property Latitude(ByVal Index As Integer) As Integer Implements IJobs.Latitude
        Get
            Try
                Latitude = aJobs(Index).Latitude
            Catch ex As Exception
                Latitude = 0
            End Try
        End Get
    End Property

    Shadows ReadOnly Property Longitude(ByVal Index As Integer) As Integer Implements IJobs.Longitude
        Get
            Try
                Longitude = aJobs(Index).Longitude
            Catch ex As Exception
                Longitude = 0
            End Try
        End Get
    End Property

	Shadows ReadOnly Property POReceived(ByVal Index As Integer) As Boolean Implements IJobs.POReceived
		Get
			Try
				POReceived = aJobs(Index).POReceived
			Catch ex As Exception
				POReceived = Nothing
			End Try
		End Get
	End Property

#End Region

End Class
#End Region

' Holds one customer location's address, billing, notification and custom fields, together with
' its contact list and its sort codes, and tracks whether anything was edited. Every string setter
' turns Nothing into an empty string and raises the shared m_Changed flag only when the new value
' differs from the stored one. A caller can therefore load values, set Changed to False, and later
' ask Changed whether the record was touched; Changed also reports edits inside the contact list.
' XML serialization goes through the public properties, with Notes replaced by WebNotes and with
' sort codes and Committed left out.
Imports System.Xml.Serialization

''' <summary>
''' XmlInclude registers Contact with XmlSerializer so the contacts reachable through Contacts can
''' be written and read back as that type. Serializable marks every field for binary serialization,
''' and XmlIgnore does not exclude a field from that.
''' </summary>
<Serializable()> <XmlInclude(GetType(Contact))> Public Class Location : Implements ILocation, IDisposable


#Region "Overrides"
    ''' <summary>
    ''' Builds a multi-line address block joined with CR LF: the name, the first address line, and
    ''' the second address line only when it is non-empty. The last line is City, one space, State,
    ''' two spaces, then Zip. With Add2 empty the result has three lines, otherwise four; empty
    ''' City, State or Zip still leave their spaces in the last line.
    ''' </summary>
    Public Overrides Function ToString() As String

        Dim StringOut As String = LocName & vbCrLf & Add1
        If Not String.IsNullOrEmpty(Add2) Then StringOut &= vbCrLf & Add2
        StringOut &= vbCrLf & City & " " & State & "  " & Zip
        Return StringOut

    End Function
#End Region

    ' Private variables
    ' -----------------
    Private m_Committed As Boolean = False
    ''' <summary>
    ''' Dirty flag for this object's own fields only; setters raise it on a real change, and the
    ''' Changed getter combines it with the contacts' flags.
    ''' </summary>
    Private m_Changed As Boolean = False

    Private m_LocNo As String = ""
    Private m_LocName As String = ""
    Private m_Add1 As String = ""
    Private m_Add2 As String = ""
    Private m_City As String = ""
    Private m_State As String = ""
    Private m_Zip As String = ""
    Private m_Notes As String = ""
    Private m_TaxCode As String = ""
    Private m_LaborID As String = ""
    Private m_Zone As String = ""
    Private m_Branch As String = ""

    ''' <summary>
    ''' Compared at whole-cent precision in the TripCharge setter rather than exactly.
    ''' </summary>
    Private m_TripCharge As Double = 0
    Private m_DisableEmails As Boolean = False
    ''' <summary>
    ''' Starts True, so a new location has this flag set until a caller clears it.
    ''' </summary>
    Private m_ReceivesNotifications As Boolean = True
    Private m_SalesRef As String = ""
    Private m_Password As String = ""
    Private m_Security As String = ""


    Private m_Custom1 As String = ""
    Private m_Custom2 As String = ""
    Private m_Custom3 As String = ""
    Private m_Custom4 As String = ""
    Private m_Custom5 As String = ""
    Private m_Custom6 As String = ""
    Private m_Custom7 As String = ""
    Private m_Custom8 As String = ""
    Private m_Custom9 As String = ""
    Private m_Custom10 As String = ""
    Private m_Custom11 As String = ""
    Private m_Custom12 As String = ""
    Private m_Custom13 As String = ""
    Private m_Custom14 As String = ""
    Private m_Custom15 As String = ""
    Private m_Custom16 As String = ""

    Private m_szErr As String = ""
    ''' <summary>
    ''' Created with the location, so Contacts is never Nothing unless a caller assigns Nothing
    ''' through its setter; Dispose disposes this list.
    ''' </summary>
    Private m_Contacts As New LocationContacts
    Private m_Inactive As Boolean = False
    ''' <summary>
    ''' Kept apart from m_Inactive: its setter never marks the record changed, while the Inactive
    ''' setter does.
    ''' </summary>
    Private m_OrgInactive As Boolean = False

#Region "New Location Fields"
    ''' <summary>
    ''' Stored as integers, and unlike the address fields their setters never touch m_Changed.
    ''' </summary>
    Private m_Latitude As Integer = 0
    Private m_Longitude As Integer = 0
#End Region


    ''' <summary>
    ''' Scans the contacts in list order and returns the first one whose Primary flag is set,
    ''' falling back to the first item when none is flagged. After LocationContacts.Read or Write
    ''' the primary contact sits at index 0, so the loop then stops on the first element.
    ''' </summary>
    Public Function PrimaryContact() As Contact

        ' Return primary contact
        ' ----------------------
        Dim Contact As Contact

        For Each Contact In m_Contacts
            If Contact.Primary Then Return Contact
        Next

        ' Should never get here
        ' RETURN the first contact
        ' -------------------------
        Return m_Contacts.Item(0)

    End Function
    ''' <summary>
    ''' Assigning a new list replaces the one this location holds without disposing the old one and
    ''' without touching m_Changed; Changed then reflects the new list's own flags.
    ''' </summary>
    Public Property Contacts() As LocationContacts Implements ILocation.Contacts
        Get
            Return m_Contacts
        End Get
        Set(ByVal Value As LocationContacts)
            m_Contacts = Value
        End Set
    End Property
    ''' <summary>
    ''' Plain flag left out of XML output; no code in this class reads or sets it, and it has no
    ''' effect on Changed.
    ''' </summary>
    <XmlIgnore()> Public Property Committed() As Boolean Implements ILocation.Committed
        Get
            Return m_Committed
        End Get
        Set(ByVal Value As Boolean)
            m_Committed = Value
        End Set
    End Property
    ''' <summary>
    ''' Reading returns True when either the local flag or any contact's flag is set. Setting writes
    ''' only the local flag, so assigning False while a contact is still flagged leaves the getter
    ''' returning True; clearing everything also needs Contacts.Changed set to False.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> Public Property Changed() As Boolean _
        Implements ILocation.Changed

        Get
            Dim blnChanged As Boolean = m_Changed
            If m_Contacts.Changed Then blnChanged = True
            Return blnChanged
        End Get
        Set(ByVal Value As Boolean)
            m_Changed = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> Public Property Add1() As String Implements ILocation.Add1
        Get
            Return m_Add1
        End Get
        Set(ByVal Value As String)
            ' Nothing becomes an empty string so the getter never returns Nothing, and assigning
            ' Nothing over an empty value counts as no change.
            If Value Is Nothing Then Value = ""
            ' The flag is raised only on a real difference, so assigning the value already stored,
            ' as a load routine does, keeps the record clean.
            If Value <> m_Add1 Then
                m_Add1 = Value
                m_Changed = True
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> Public Property Add2() As String Implements ILocation.Add2
        Get
            Return m_Add2
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Add2 Then
                m_Add2 = Value
                m_Changed = True
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> Public Property Branch() As String Implements ILocation.Branch
        Get
            Return m_Branch
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Branch Then
                m_Branch = Value
                m_Changed = True
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> Public Property City() As String Implements ILocation.City
        Get
            Return m_City
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_City Then
                m_City = Value
                m_Changed = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Custom1 through Custom16 all follow the Add1 pattern: Nothing becomes empty, and only a
    ''' differing value replaces the field and marks the record changed.
    ''' </summary>
    <System.ComponentModel.DefaultValue("")> Public Property Custom1() As String _
       Implements ILocation.Custom1
        Get
            Return m_Custom1
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom1 Then
                m_Custom1 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom10() As String _
        Implements ILocation.Custom10
        Get
            Return m_Custom10
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom10 Then
                m_Custom10 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom11() As String _
        Implements ILocation.Custom11
        Get
            Return m_Custom11
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom11 Then
                m_Custom11 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom12() As String _
        Implements ILocation.Custom12
        Get
            Return m_Custom12
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom12 Then
                m_Custom12 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom13() As String _
         Implements ILocation.Custom13
        Get
            Return m_Custom13
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom13 Then
                m_Custom13 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom14() As String _
         Implements ILocation.Custom14
        Get
            Return m_Custom14
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom14 Then
                m_Custom14 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom15() As String _
        Implements ILocation.Custom15
        Get
            Return m_Custom15
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom15 Then
                m_Custom15 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom16() As String _
       Implements ILocation.Custom16
        Get
            Return m_Custom16
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom16 Then
                m_Custom16 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom2() As String _
       Implements ILocation.Custom2
        Get
            Return m_Custom2
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom2 Then
                m_Custom2 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom3() As String _
       Implements ILocation.Custom3
        Get
            Return m_Custom3
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom3 Then
                m_Custom3 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom4() As String _
       Implements ILocation.Custom4
        Get
            Return m_Custom4
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom4 Then
                m_Custom4 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom5() As String _
       Implements ILocation.Custom5
        Get
            Return m_Custom5
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom5 Then
                m_Custom5 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom6() As String _
       Implements ILocation.Custom6
        Get
            Return m_Custom6
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom6 Then
                m_Custom6 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom7() As String _
        Implements ILocation.Custom7
        Get
            Return m_Custom7
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom7 Then
                m_Custom7 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom8() As String _
        Implements ILocation.Custom8
        Get
            Return m_Custom8
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom8 Then
                m_Custom8 = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Custom9() As String _
       Implements ILocation.Custom9
        Get
            Return m_Custom9
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Custom9 Then
                m_Custom9 = Value
                m_Changed = True
            End If
        End Set

    End Property

    ''' <summary>
    ''' Boolean setters mark a change only when the value actually flips; assigning the current
    ''' value again leaves Changed alone.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> Public Property DisableEmails() As Boolean Implements ILocation.DisableEmails
        Get
            Return m_DisableEmails
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_DisableEmails Then
                m_DisableEmails = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> Public Property ReceivesNotifications() As Boolean Implements ILocation.ReceivesNotifications
        Get
            Return m_ReceivesNotifications
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_ReceivesNotifications Then
                m_ReceivesNotifications = Value
                m_Changed = True
            End If
        End Set
    End Property


    <System.ComponentModel.DefaultValue("")> Public Property LaborID() As String Implements ILocation.LaborID
        Get
            Return m_LaborID
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_LaborID Then
                m_LaborID = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property LocName() As String Implements ILocation.LocName
        Get
            Return m_LocName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_LocName Then
                m_LocName = Value
                m_Changed = True
            End If
        End Set
    End Property


    ''' <summary>
    ''' Carries no DefaultValue attribute, unlike the other string properties, so XmlSerializer
    ''' writes this element even when it is empty.
    ''' </summary>
    Public Property LocNo() As String Implements ILocation.LocNo
        Get
            Return m_LocNo
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_LocNo Then
                m_LocNo = Value
                m_Changed = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Excluded from XML; the same text is serialized through WebNotes under the element name
    ''' Notes. This setter stores text exactly as given, with no line-break conversion.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Notes() As String Implements ILocation.Notes
        Get
            Return m_Notes
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Notes Then
                m_Notes = Value
                m_Changed = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Converts line breaks to CR LF. Text with LF but no CR has every LF turned into CR LF, text
    ''' with CR but no LF has every CR turned into CR LF, and text already holding both characters
    ''' is left as it is. For example "a" LF "b" becomes "a" CR LF "b", while "a" CR LF "b" LF "c"
    ''' is kept unchanged because it contains both.
    ''' </summary>
    <XmlElement("Notes")> _
    Public Property WebNotes() As String
        Get
            ' The getter writes the converted text back into m_Notes, so reading WebNotes changes
            ' what Notes returns afterwards, yet it never raises m_Changed.
            If Not m_Notes.Contains(vbCr) Then
                'we have to replace out new line 
                m_Notes = m_Notes.Replace(vbLf, vbCrLf)
            ElseIf Not m_Notes.Contains(vbLf) Then
                'we have to replace out new line 
                m_Notes = m_Notes.Replace(vbCr, vbCrLf)

            End If

            Return m_Notes
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            ' The raw value is compared before conversion. Assigning LF-separated text while the
            ' stored copy already uses CR LF therefore still marks the record changed, even though
            ' the stored text ends up identical.
            If Value <> m_Notes Then
                m_Notes = Value
                If Not m_Notes.Contains(vbCr) Then
                    'we have to replace out new line 
                    m_Notes = m_Notes.Replace(vbLf, vbCrLf)
                ElseIf Not m_Notes.Contains(vbLf) Then
                    'we have to replace out new line 
                    m_Notes = m_Notes.Replace(vbCr, vbCrLf)

                End If
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Password() As String Implements ILocation.Password
        Get
            Return m_Password
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Password Then
                m_Password = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property SalesRef() As String Implements ILocation.SalesRef
        Get
            Return m_SalesRef
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_SalesRef Then
                m_SalesRef = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property State() As String Implements ILocation.State
        Get
            Return m_State
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_State Then
                m_State = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property TaxCode() As String Implements ILocation.TaxCode
        Get
            Return m_TaxCode
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_TaxCode Then
                m_TaxCode = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0.0)> Public Property TripCharge() As Double _
       Implements ILocation.TripCharge

        Get
            Return m_TripCharge
        End Get
        Set(ByVal Value As Double)
            ' Both amounts are scaled to cents and rounded by CInt before comparing, so a change
            ' below one cent is dropped and the old value kept. With 12.50 stored, assigning
            ' 12.501 gives 1250 on both sides and nothing changes, while 12.51 gives 1251 and is
            ' stored. CInt throws OverflowException when an amount times 100 falls outside the
            ' Integer range, roughly beyond plus or minus 21.47 million.
            If CInt(Value * 100) <> CInt(m_TripCharge * 100) Then
                m_TripCharge = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Zip() As String Implements ILocation.Zip
        Get
            Return m_Zip
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Zip Then
                m_Zip = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Zone() As String Implements ILocation.Zone
        Get
            Return m_Zone
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            ' Longer input is cut to its first seven characters before the comparison, so
            ' "ABCDEFGHIJ" is stored as "ABCDEFG". A later value that differs only after the
            ' seventh character therefore does not mark a change.
            If (Value.Length > 7) Then Value = Value.Substring(0, 7)
            If Value <> m_Zone Then
                m_Zone = Value
                m_Changed = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> Public Property Security() As String Implements ILocation.Security
        Get
            Return m_Security
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value <> m_Security Then
                m_Security = Value
                m_Changed = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the live Visual Basic Collection itself, so callers can alter it directly. Sort
    ''' codes are left out of XML and never affect Changed.
    ''' </summary>
    <XmlIgnore()> _
    Public ReadOnly Property SortCodes() As Collection Implements ILocation.SortCodes
        Get
            Return m_SortCodes
        End Get
    End Property

    ''' <summary>
    ''' Index is 1-based, as in the Visual Basic Collection: SortCode(1) is the first code added and
    ''' SortCode(SortCodeCount) is the last.
    ''' </summary>
    ReadOnly Property SortCode(ByVal Index As Integer) As ICustomerSortCode
        Get
            Return m_SortCodes.Item(Index)
        End Get
    End Property

    ''' <summary>
    ''' Kept in insertion order with no duplicate check, so adding the same object twice stores it
    ''' twice.
    ''' </summary>
    <XmlIgnore()> Private m_SortCodes As Collection = New Collection
    ''' <summary>
    ''' Appends to the end of m_SortCodes; the parameter is ByRef, but the method only reads it.
    ''' </summary>
    Public Sub SortCodeAdd(ByRef SortCodeObj As ICustomerSortCode) Implements ILocation.SortCodeAdd
        m_SortCodes.Add(SortCodeObj)
    End Sub

    ReadOnly Property SortCodeCount() As Integer Implements ILocation.SortCodeCount
        Get
            Return m_SortCodes.Count
        End Get
    End Property


    ''' <summary>
    ''' Removes the first element again and again until the count reaches zero; on an already empty
    ''' collection the loop does not run.
    ''' </summary>
    Sub SortCodesClear() Implements ILocation.SortCodesClear
        While m_SortCodes.Count <> 0
            m_SortCodes.Remove(1)
        End While
    End Sub

#Region "System.IDispose Implementation"

    ''' <summary>
    ''' Empties the sort code list and disposes the contact list, but leaves the scalar fields and
    ''' m_Changed as they were. m_Contacts still refers to the disposed list, so Contacts keeps
    ''' returning it.
    ''' </summary>
    Public Sub Dispose() Implements ILocation.Dispose, IDisposable.Dispose
        m_SortCodes.Clear()
        m_Contacts.Dispose()
    End Sub

#End Region


    ''' <summary>
    ''' Marks a change only when the status flips; OriginalInactive is not touched here.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> Public Property Inactive() As Boolean Implements ILocation.Inactive
        Get
            Return m_Inactive
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_Inactive Then
                m_Inactive = Value
                m_Changed = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores the value without marking a change, so loading it never makes the record look edited.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> Public Property OriginalInactive() As Boolean Implements ILocation.OriginalInactive
        Get
            Return m_OrgInactive
        End Get
        Set(ByVal Value As Boolean)
            m_OrgInactive = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> Public Property Latitude() As Integer Implements ILocation.Latitude
        Get
            Return m_Latitude
        End Get
        Set(ByVal Value As Integer)
            m_Latitude = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> Public Property Longitude() As Integer Implements ILocation.Longitude
        Get
            Return m_Longitude
        End Get
        Set(ByVal Value As Integer)
            m_Longitude = Value
        End Set
    End Property


End Class

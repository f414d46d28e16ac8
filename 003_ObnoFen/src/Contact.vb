' Holds one contact's name, email, phone, extension, salutation and job title, truncating each
' string on assignment and setting Changed whenever the stored value actually differs. SetContact
' assigns all six strings at once and then clears Changed, so values loaded that way do not count
' as edits, while later property sets do. Index sets the sort order used by CompareTo, and
' EmailTasks holds bit flags for which kinds of mail the contact receives.
Imports System.Runtime.InteropServices
Imports SolveTia

''' <summary>
''' AutoDual makes the class's members available to COM clients through a dual interface, and
''' Serializable allows the object to be serialized.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
<Serializable()> _
Public Class Contact : Implements System.IComparable

    Public Sub New()
        m_iIndex = 0
        m_Name = ""
        m_Email = ""
        m_Phone = ""
        m_Extension = ""
        m_Salutation = ""
        m_JobTitle = ""
        m_Changed = False
    End Sub

    Private m_iIndex As Integer

    ''' <summary>
    ''' Each value is a single bit, so tasks combine with Or: General Or Billing is 3, and All
    ''' (&amp;HFF) sets all eight bits.
    ''' </summary>
    Public Enum EmailTasksEnum
        None = &H0
        General = &H1
        Billing = &H2
        Reserved1 = &H4
        Reserved2 = &H8
        Reserved3 = &H10
        Reserved4 = &H20
        Reserved5 = &H40
        Reserved6 = &H80
        All = &HFF
    End Enum

    Private m_Name As String
    Private m_Email As String
    Private m_EmailTasks As EmailTasksEnum
    Private m_Phone As String
    Private m_Extension As String
    Private m_Salutation As String
    Private m_JobTitle As String

    Private m_Changed As Boolean
    ''' <summary>
    ''' Maximum stored length of Email. Changing it affects only later assignments and does not trim
    ''' a value already stored.
    ''' </summary>
    Private m_EmailLength As Integer = 100
    Private m_Primary As Boolean = False

    Public Property [Primary]() As Boolean
        Get
            Return m_Primary
        End Get
        Set(ByVal value As Boolean)
            m_Primary = value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return m_iIndex
        End Get
        Set(ByVal value As Integer)
            m_iIndex = value
        End Set
    End Property

    Public Property EmailLength() As Integer
        Get
            Return m_EmailLength
        End Get
        Set(ByVal value As Integer)
            m_EmailLength = value
        End Set
    End Property

    Public Property Changed() As Boolean
        Get
            Return m_Changed
        End Get
        Set(ByVal value As Boolean)
            m_Changed = value
        End Set
    End Property

    ''' <summary>
    ''' Compares the index of the passed contact to this one. If they are
    ''' the same, zero is returned. Otherwise, either -1 or 1 is returned
    ''' indicating whether this value is the lesser (-1) or the greater (1)
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        ' obj must be a Contact, or the cast throws. Ordering is ascending by Index: if this Index
        ' is 2 and the other is 5, the result is -1.
        Dim itemB As Contact = CType(obj, Contact)

        ' compare
        If itemB.Index = Me.Index Then
            Return 0
        ElseIf (itemB.Index > Me.Index) Then
            Return -1
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Assigns through the property setters, so each value is truncated in the same way as a normal
    ''' assignment.
    ''' </summary>
    Public Sub SetContact(ByVal szName As String, ByVal szEmail As String, ByVal szPhone As String, ByVal szExtension As String, Optional ByVal szSalutation As String = "", Optional ByVal szJobTitle As String = "")

        Me.Name = szName
        Me.Email = szEmail
        Me.Phone = szPhone
        Me.Extension = szExtension
        Me.Salutation = szSalutation
        Me.JobTitle = szJobTitle
        ' Must come after the six assignments, because each assignment may have set Changed to
        ' True.
        Me.Changed = False

    End Sub

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            ' Truncation happens before the comparison. Assigning a 45-character name stores its
            ' first 40 characters, and assigning the same 45 characters again leaves Changed
            ' untouched because the truncated value matches.
            value = Mid(value, 1, 40)
            If value <> m_Name Then
                m_Changed = True ' changed by user
            End If
            m_Name = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return m_Email
        End Get
        Set(ByVal value As String)
            ' Uses the configurable EmailLength instead of a fixed width, 100 characters unless
            ' changed.
            value = Mid(value, 1, m_EmailLength)
            If value <> m_Email Then
                m_Changed = True ' changed by user
            End If
            m_Email = value
        End Set
    End Property

    ''' <summary>
    ''' Only the string properties mark Changed; setting EmailTasks, Primary or Index leaves it as
    ''' it was.
    ''' </summary>
    Public Property EmailTasks() As EmailTasksEnum
        Get
            Return m_EmailTasks
        End Get
        Set(ByVal value As EmailTasksEnum)
            m_EmailTasks = value
        End Set
    End Property

    Public Property Phone() As String
        Get
            Return m_Phone
        End Get
        Set(ByVal value As String)
            value = Mid(value, 1, 21)
            If value <> m_Phone Then
                m_Changed = True ' changed by user
            End If
            m_Phone = value
        End Set
    End Property

    Public Property Extension() As String
        Get
            Return m_Extension
        End Get
        Set(ByVal value As String)
            value = Mid(value, 1, 4)
            If value <> m_Extension Then
                m_Changed = True ' changed by user
            End If
            m_Extension = value
        End Set
    End Property

    Public Property Salutation() As String
        Get
            Return m_Salutation
        End Get
        Set(ByVal value As String)
            value = Mid(value, 1, 40)
            If value <> m_Salutation Then
                m_Changed = True ' changed by user
            End If
            m_Salutation = value
        End Set
    End Property

    Public Property JobTitle() As String
        Get
            Return m_JobTitle
        End Get
        Set(ByVal value As String)
            value = Mid(value, 1, 30)
            If value <> m_JobTitle Then
                m_Changed = True ' changed by user
            End If
            m_JobTitle = value
        End Set
    End Property

End Class

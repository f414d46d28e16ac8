''' <summary>
''' Holds a vendor location's address and contacts for COM clients as well as .NET code. Each text
''' field is truncated to a fixed length when assigned, and ListID gets a GUID on first read when
''' none was set. VendorContacts, a Contacts collection, copies each contact to and from numbered
''' recordset fields such as ContactName1 and Phone1. If any field access fails, it records an error
''' message and returns False.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class VendorLocation

    ''' <summary>
    ''' Despite the note, this holds a GUID string once generated.
    ''' </summary>
    Private m_ListID As String = ""  'unique number
    Private m_Name As String = ""   '60 characters
    Private m_Add1 As String = ""       '30 char
    Private m_Add2 As String = ""     '30 char
    Private m_City As String = ""    '20 char
    Private m_State As String = ""     '2 char
    Private m_Zip As String = ""        '10 char
    Private m_Inactive As Boolean = False '0 or 1
    ''' <summary>
    ''' Created with the location, and Dispose passes on to it.
    ''' </summary>
    Private m_Contacts As VendorContacts = New VendorContacts

    Public Sub Dispose()
        m_Contacts.Dispose()
    End Sub

    Public Property ListID() As String
        Get
            ' A generated ID is kept, so repeated reads return the same value. Setting it to ""
            ' makes the next read create a new one.
            If m_ListID.Length = 0 Then
                m_ListID = System.Guid.NewGuid.ToString
            End If
            Return m_ListID
        End Get
        Set(ByVal Value As String)
            m_ListID = Value
        End Set
    End Property

    Public Sub SetAddress(ByVal szName As String, szAdd1 As String, szAdd2 As String, szCity As String, szState As String, szZip As String, bInactive As Boolean)
        ' Assigns through the properties, so the length limits below apply here too.
        Name = szName
        Add1 = szAdd1
        Add2 = szAdd2
        City = szCity
        State = szState
        Zip = szZip
        Inactive = bInactive
    End Sub

    Public Property Name() As String
        Get
            Name = m_Name
        End Get
        Set(ByVal Value As String)
            ' Keeps the first 60 characters, and shorter names are unchanged; the other setters
            ' work the same way with their own limits.
            m_Name = Mid(Value, 1, 60)
        End Set
    End Property

    Public Property Add1() As String
        Get
            Add1 = m_Add1
        End Get
        Set(ByVal Value As String)
            m_Add1 = Mid(Value, 1, 30)
        End Set
    End Property

    Public Property Add2() As String
        Get
            Add2 = m_Add2
        End Get
        Set(ByVal Value As String)
            m_Add2 = Mid(Value, 1, 30)
        End Set
    End Property

    Public Property City() As String
        Get
            City = m_City
        End Get
        Set(ByVal Value As String)
            m_City = Mid(Value, 1, 20)
        End Set
    End Property

    Public Property State() As String
        Get
            State = m_State
        End Get
        Set(ByVal Value As String)
            ' Only two characters are kept, so "Texas" becomes "Te".
            m_State = Mid(Value, 1, 2)
        End Set
    End Property

    Public Property Zip() As String
        Get
            Zip = m_Zip
        End Get
        Set(ByVal Value As String)
            m_Zip = Mid(Value, 1, 10)
        End Set
    End Property

    Public Property Inactive() As Boolean
        Get
            Inactive = m_Inactive
        End Get
        Set(ByVal Value As Boolean)
            m_Inactive = Value
        End Set
    End Property

    Public Property Contacts() As VendorContacts
        Get
            Contacts = m_Contacts
        End Get
        Set(ByVal value As VendorContacts)
            m_Contacts = value
        End Set
    End Property

End Class

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class VendorContacts
        Inherits Contacts
        ''' <summary>
        ''' Message of the last failed Write or Read, prefixed with the operation.
        ''' </summary>
        Private m_Err As String = ""

        Public Overrides Sub Init()
            MyBase.Init()
        End Sub

        Public Function Write(ByRef rs As SolveTia.Recordset) As Boolean
            Try
                ' Items are zero-based but field suffixes are one-based, so item 0 goes to
                ' ContactName1. A missing numbered field throws and returns False, with earlier
                ' contacts already written.
                For index = 1 To Count
                    Dim cont As Contact = Item(index - 1)
                    With cont
                        rs.Fields("ContactName" & index.ToString).Value = .Name
                        rs.Fields("ContactEmail" & index.ToString).Value = .Email
                        rs.Fields("Phone" & index.ToString).Value = .Phone
                        rs.Fields("Extension" & index.ToString).Value = .Extension
                    End With
                Next
            Catch ex As Exception
                m_Err = "Writing contacts to recordset: " & ex.Message
                Return False
            End Try
            Return True
        End Function

        Public Function Read(ByRef rs As SolveTia.Recordset) As Boolean
            ' Init runs before filling, and the loop reads as many contacts as Count gives after
            ' Init, each from the fields with its suffix.
            Init()
            Try
                For index = 1 To Count
                    Dim cont As Contact = Item(index - 1)

                    With cont
                        .Name = rs.Fields("ContactName" & index.ToString).Value
                        .Email = rs.Fields("ContactEmail" & index.ToString).Value
                        .Phone = rs.Fields("Phone" & index.ToString).Value
                        .Extension = rs.Fields("Extension" & index.ToString).Value
                    End With
                Next
            Catch ex As Exception
                m_Err = "Reading contacts from recordset: " & ex.Message
                Return False
            End Try
            Return True
        End Function

    End Class

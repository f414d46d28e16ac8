''' <summary>
''' The contacts of one location or vendor location: six slots, read from and written to the
''' numbered contact columns of the record by LocationContacts and VendorContacts.
''' </summary>
<System.Serializable()> Public Class Contacts
    Inherits System.Collections.Generic.List(Of Contact)

    Public Const CONTACT_SLOTS As Integer = 6
    Protected m_Err As String = ""

    ''' <summary>A new list holds its six blank contacts: a new location's contacts are read and written by slot.</summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>Empties the list and fills it with six blank contacts.</summary>
    Public Overridable Sub Init()
        Clear()
        For i As Integer = 1 To CONTACT_SLOTS
            Add(New Contact)
        Next
    End Sub

    ''' <summary>Number of contacts that have an e-mail address.</summary>
    Public ReadOnly Property EmailAddressCount() As Integer
        Get
            Dim n As Integer = 0
            For Each c As Contact In Me
                If c.Email.Length > 0 Then n += 1
            Next
            Return n
        End Get
    End Property

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
    End Property

    Public Sub Dispose()
        Clear()
    End Sub

End Class

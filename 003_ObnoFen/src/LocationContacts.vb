' Stores a location's contacts as six fixed slots and moves them to and from a single recordset
' row, where each slot has its own group of columns. Init prepares the slots with slot 0 as the
' primary contact. Read calls Init and then copies each column group into its slot. Write first
' moves the primary contact to slot 0 and then copies each slot back to its columns. Changed rolls
' the per-contact dirty flags into one value, which Read clears after loading, and errors raised
' while copying are turned into a False result with the message kept in m_Err.
Imports SolveTia

''' <summary>
''' AutoDual exposes these public members to COM clients through a dual class interface generated
''' from the class.
''' </summary>
<System.Serializable()> <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class LocationContacts : Inherits Contacts
    ''' <summary>
    ''' True as soon as any contact reports a change, and False for an empty list. Setting pushes
    ''' the same value to every contact, which is how Read clears all flags at once.
    ''' </summary>
    Public Property Changed() As Boolean
        Get
            Dim i As Integer
            For i = 0 To Count() - 1
                If Item(i).Changed Then Return True
            Next i
            Return False
        End Get
        Set(ByVal Value As Boolean)
            Dim i As Integer
            For i = 0 To Count() - 1
                Item(i).Changed = Value
            Next i
        End Set
    End Property
    ''' <summary>
    ''' Slots 0 to 5 are all written, so the list is expected to hold six contacts. A failure part
    ''' way through leaves the columns already assigned in rs set.
    ''' </summary>
    Public Overloads Function Write(ByRef rs As Recordset) As Boolean

        ' Write contacts to location table
        ' --------------------------------

        Dim i As Integer
        Dim Contact As Contact
        Dim oContact As Contact

        ' Ensure primary contact is first
        ' -------------------------------
        If Not Item(0).Primary Then

            ' Ensure first one is primary
            ' ---------------------------
            For i = 1 To Count() - 1
                oContact = Item(i)
                If oContact.Primary Then

                    ' Swap
                    ' ----
                    RemoveAt(i)
                    Insert(0, oContact)
                    Exit For

                End If
            Next i

        End If

        Try

            ' Primary
            ' -------
            Contact = Item(0)
            With Contact
                ' Names are cut to their first 20 characters with Mid, and shorter names pass
                ' through whole; other values are written as they are. The primary's columns mix
                ' unsuffixed names (Contact, Email, Extension, Salutation) with a 1 suffix
                ' (Phone1, JobTitle1, EmailTasks1). Read uses the same names, so both methods must
                ' change together.
                rs.Fields("Contact").Value = Mid(.Name, 1, 20)
                rs.Fields("Email").Value = .Email
                rs.Fields("Phone1").Value = .Phone
                rs.Fields("Extension").Value = .Extension
                rs.Fields("Salutation").Value = .Salutation
                rs.Fields("JobTitle1").Value = .JobTitle
                rs.Fields("EmailTasks1").Value = .EmailTasks
            End With

            ' Contact 2 - 6
            ' -------------
            Contact = Item(1)
            With Contact
                rs.Fields("Contact2").Value = Mid(.Name, 1, 20)
                rs.Fields("Email2").Value = .Email
                rs.Fields("Phone2").Value = .Phone
                rs.Fields("Extension2").Value = .Extension
                rs.Fields("Salutation2").Value = .Salutation
                rs.Fields("JobTitle2").Value = .JobTitle
                rs.Fields("EmailTasks2").Value = .EmailTasks
            End With
            Contact = Item(2)
            With Contact
                rs.Fields("Contact3").Value = Mid(.Name, 1, 20)
                rs.Fields("Email3").Value = .Email
                rs.Fields("Phone3").Value = .Phone
                rs.Fields("Extension3").Value = .Extension
                rs.Fields("Salutation3").Value = .Salutation
                rs.Fields("JobTitle3").Value = .JobTitle
                rs.Fields("EmailTasks3").Value = .EmailTasks
            End With

            Contact = Item(3)
            With Contact
                rs.Fields("Contact4").Value = Mid(.Name, 1, 20)
                rs.Fields("Email4").Value = .Email
                rs.Fields("Phone4").Value = .Phone
                rs.Fields("Extension4").Value = .Extension
                rs.Fields("Salutation4").Value = .Salutation
                rs.Fields("JobTitle4").Value = .JobTitle
                rs.Fields("EmailTasks4").Value = .EmailTasks
            End With
            Contact = Item(4)
            With Contact
                rs.Fields("Contact5").Value = Mid(.Name, 1, 20)
                rs.Fields("Email5").Value = .Email
                rs.Fields("Phone5").Value = .Phone
                rs.Fields("Extension5").Value = .Extension
                rs.Fields("Salutation5").Value = .Salutation
                rs.Fields("JobTitle5").Value = .JobTitle
                rs.Fields("EmailTasks5").Value = .EmailTasks
            End With
            Contact = Item(5)
            With Contact
                rs.Fields("Contact6").Value = Mid(.Name, 1, 20)
                rs.Fields("Email6").Value = .Email
                rs.Fields("Phone6").Value = .Phone
                rs.Fields("Extension6").Value = .Extension
                rs.Fields("Salutation6").Value = .Salutation
                rs.Fields("JobTitle6").Value = .JobTitle
                rs.Fields("EmailTasks6").Value = .EmailTasks
            End With


        Catch ex As Exception

            ' The exception text goes to m_Err for the caller to read after a False result.
            m_Err = "Writing contacts to recordset: " & ex.Message
            Return False

        End Try

        Return True

    End Function
    Public Overloads Function Read(ByRef rs As Recordset) As Boolean

        '  Read contacts for location table
        ' ---------------------------------

        Dim Contact As Contact


        Try
            ' Runs first so the six slots have their EmailLength set, and slot 0 is marked
            ' primary, before the column values are copied in.
            Init()

            ' Fetch primary contact
            ' ---------------------
            Contact = Item(0)
            With Contact
                .Name = rs.Fields("Contact").Value
                .Email = rs.Fields("Email").Value
                .Phone = rs.Fields("Phone1").Value
                .Extension = rs.Fields("Extension").Value
                .Salutation = rs.Fields("Salutation").Value
                .JobTitle = rs.Fields("JobTitle1").Value
                .EmailTasks = rs.Fields("EmailTasks1").Value
                ' Primary is set explicitly on every slot, so after a successful load the primary
                ' contact is slot 0 and no other slot keeps an earlier primary flag.
                .Primary = True
            End With


            ' Contact 2
            ' ---------
            Contact = Item(1)
            With Contact
                .Name = rs.Fields("Contact2").Value
                .Email = rs.Fields("Email2").Value
                .Phone = rs.Fields("Phone2").Value
                .Extension = rs.Fields("Extension2").Value
                .Salutation = rs.Fields("Salutation2").Value
                .JobTitle = rs.Fields("JobTitle2").Value
                .EmailTasks = rs.Fields("EmailTasks2").Value
                .Primary = False
            End With
            Contact = Item(2)
            With Contact
                .Name = rs.Fields("Contact3").Value
                .Email = rs.Fields("Email3").Value
                .Phone = rs.Fields("Phone3").Value
                .Extension = rs.Fields("Extension3").Value
                .Salutation = rs.Fields("Salutation3").Value
                .JobTitle = rs.Fields("JobTitle3").Value
                .EmailTasks = rs.Fields("EmailTasks3").Value
                .Primary = False
            End With

            Contact = Item(3)
            With Contact
                .Name = rs.Fields("Contact4").Value
                .Email = rs.Fields("Email4").Value
                .Phone = rs.Fields("Phone4").Value
                .Extension = rs.Fields("Extension4").Value
                .Salutation = rs.Fields("Salutation4").Value
                .JobTitle = rs.Fields("JobTitle4").Value
                .EmailTasks = rs.Fields("EmailTasks4").Value
                .Primary = False
            End With
            Contact = Item(4)
            With Contact
                .Name = rs.Fields("Contact5").Value
                .Email = rs.Fields("Email5").Value
                .Phone = rs.Fields("Phone5").Value
                .Extension = rs.Fields("Extension5").Value
                .Salutation = rs.Fields("Salutation5").Value
                .JobTitle = rs.Fields("JobTitle5").Value
                .EmailTasks = rs.Fields("EmailTasks5").Value
                .Primary = False
            End With
            Contact = Item(5)
            With Contact
                .Name = rs.Fields("Contact6").Value
                .Email = rs.Fields("Email6").Value
                .Phone = rs.Fields("Phone6").Value
                .Extension = rs.Fields("Extension6").Value
                .Salutation = rs.Fields("Salutation6").Value
                .JobTitle = rs.Fields("JobTitle6").Value
                .EmailTasks = rs.Fields("EmailTasks6").Value
                .Primary = False
            End With


            ' Cleared last because the assignments above may raise each contact's flag; clearing
            ' here makes a freshly read list report no changes.
            Changed = False

        Catch ex As Exception

            ' On failure Changed is not cleared, and the slots read so far keep their new values.
            m_Err = "Reading contacts from recordset: " & ex.Message
            Return False

        End Try

        Return True

    End Function
    ''' <summary>
    ''' Indexes Item(0) through Item(5), so the base initialization must leave at least six
    ''' contacts. The primary slot gets EmailLength 1000 and EmailTasks All. The other five get
    ''' EmailLength 80 and keep every other setting from MyBase.Init.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set maximum email lengths
        ' -------------------------
        With Item(0)
            .EmailLength = 1000
            .Primary = True
            .EmailTasks = Contact.EmailTasksEnum.All
        End With

        With Item(1)
            .EmailLength = 80
        End With

        With Item(2)
            .EmailLength = 80
        End With

        With Item(3)
            .EmailLength = 80
        End With

        With Item(4)
            .EmailLength = 80
        End With

        With Item(5)
            .EmailLength = 80
        End With


    End Sub

End Class

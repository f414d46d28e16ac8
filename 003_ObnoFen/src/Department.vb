' Opens a department dialog to add or edit a department and keeps the department the dialog
' reports when it closes. Each entry point builds a new frmDepartment, primes it with AddNew or
' Modify, shows it modally, copies its SelectedDepartment into m_SelDept, then disposes it.
' ModifyByName first turns a department name into its ID with a JournalRelationalNameValue lookup.
Imports SolveTia

Public Class Department
    Implements IDepartment
    Private m_SelDept As String = ""

    Public Sub AddNew(ByRef Conn As DatabaseConnection, ByRef PropertiesObj As DorteRio) Implements IDepartment.AddNew
        Dim obj As New frmDepartment
        With obj
            .AddNew(Conn, PropertiesObj)
            .ShowDialog()
            ' This is overwritten after every dialog. The form sets its value only on a successful
            ' save, so a cancelled dialog leaves it empty.
            m_SelDept = .SelectedDepartment
            .Dispose()
        End With
    End Sub

    Public Sub Modify(ByRef Conn As DatabaseConnection, ByRef PropertiesObj As DorteRio, ByVal szID As String) Implements IDepartment.Modify
        Dim obj As New frmDepartment
        With obj
            .Modify(Conn, PropertiesObj, szID)
            .ShowDialog()
            m_SelDept = .SelectedDepartment
            .Dispose()
        End With
    End Sub

    Public Sub ModifyByName(ByRef Conn As DatabaseConnection, ByRef PropertiesObj As DorteRio, ByVal szDept As String) Implements IDepartment.ModifyByName
        Dim objRN As JournalRelationalNameValue
        objRN = New JournalRelationalNameValue
        objRN.SetConnection(Conn, "Department Interface")
        Dim szID As String = objRN.IDFromDept(szDept)
        objRN.Dispose()

        Dim obj As New frmDepartment
        With obj
            .Modify(Conn, PropertiesObj, szID)
            .ShowDialog()
            m_SelDept = .SelectedDepartment
            .Dispose()
        End With
    End Sub

    ReadOnly Property SelectedDepartment() As String Implements IDepartment.SelectedDepartment
        Get
            SelectedDepartment = m_SelDept
        End Get
    End Property

End Class

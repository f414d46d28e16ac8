' Creates and opens a sample database whose contents are loaded from an XML file. It relays the
' importer's events to its own listeners and drives a progress form while it does so. The
' connection settings held in the fields are copied onto a single shared WelnoRix object, which
' the setup wizard, the importer and the open call all use. OpenSampleDatabase tries to open the
' database first and only falls back to CreateSampleDatabase, which creates the database and then
' imports into it. Both paths retry against the alternate server when the default server fails
' with an SSPI error. Failures are reported as False with text in ErrorDescription rather than as
' exceptions.
Imports ADODB
Imports System.Xml.XPath

Public Class clsCreateSampleDatabase
    Implements ICreateSampleDatabase
    ''==============================================================================
    ''Class name:   clsCreateSampleDatabase
    ''
    ''Description:  This class creates a new sample Expediter database
    ''
    ''Date:         7/7/2008
    ''
    ''Revisions:
    ''==============================================================================

    Private Const DEFAULTSERVER As String = "(LOCAL)\RENBEDOR"
    ''' <summary>
    ''' This server is tried only when DEFAULTSERVER fails with an error whose text contains SSPI.
    ''' </summary>
    Private Const ALTERNATESERVER As String = "127.0.0.1\RENBEDOR"
    Private Const DEFAULTDATABASENAME As String = "RENBEDORSample"

    Private m_szDatabaseName As String = DEFAULTDATABASENAME
    Private m_szServer As String = DEFAULTSERVER
    Private m_szUser As String = ""
    Private m_szPassword As String = ""
    Private m_szProtocol As String = "dbnmpntw"
    Private m_bWindowsAuthenticate As Boolean = True
    Private m_szXMLFilename As String = ""
    ''' <summary>
    ''' WithEvents lets the Handles clauses below receive the importer's events. The progress form
    ''' is shown only while an import runs.
    ''' </summary>
    Private WithEvents m_objProgressForm As New frmProgress
    Private WithEvents m_objDBImportExport As New clsDBImportExport
    ''' <summary>
    ''' This object is created on first use or supplied through Company. It is reused across retries
    ''' so every step configures the same connection object.
    ''' </summary>
    Private m_objCompany As WelnoRix = Nothing
    ''' <summary>
    ''' Holds the last failure text. Event handlers and failed steps set it, but only
    ''' OpenSampleDatabase clears it first.
    ''' </summary>
    Private m_szErrorDescription As String = ""

    Public Event ImportComplete() Implements ICreateSampleDatabase.ImportComplete
    Public Event ImportError(ByVal szmessage As String) Implements ICreateSampleDatabase.ImportError
    Public Event ImportingTable(ByVal szTableName As String, ByVal iCount As Integer, ByVal iTotalCount As Integer) Implements ICreateSampleDatabase.ImportingTable
    Public Event ImportWarning(ByVal szMessage As String) Implements ICreateSampleDatabase.ImportWarning
    Public Event OpeningDatabase() Implements ICreateSampleDatabase.OpeningDatabase
    Public Event ReadingXML() Implements ICreateSampleDatabase.ReadingXML

    Public Property DatabaseName() As String Implements ICreateSampleDatabase.DatabaseName
        Get
            Return m_szDatabaseName
        End Get
        Set(value As String)
            m_szDatabaseName = value

        End Set
    End Property

    Public Property Server() As String Implements ICreateSampleDatabase.Server
        Get
            Return m_szServer
        End Get
        Set(value As String)
            m_szServer = value
        End Set
    End Property

    Public Property User() As String Implements ICreateSampleDatabase.User
        Get
            Return m_szUser
        End Get
        Set(value As String)
            m_szUser = value
        End Set
    End Property

    Public Property Password() As String Implements ICreateSampleDatabase.Password
        Get
            Return m_szPassword
        End Get
        Set(value As String)
            m_szPassword = value
        End Set
    End Property
    Public Property Protocol() As String Implements ICreateSampleDatabase.Protocol
        Get
            Return m_szProtocol
        End Get
        Set(value As String)
            m_szProtocol = value

        End Set
    End Property

    Public Property WindowsAuthenticate() As Boolean Implements ICreateSampleDatabase.WindowsAuthenticate
        Get
            Return m_bWindowsAuthenticate
        End Get
        Set(value As Boolean)
            m_bWindowsAuthenticate = value
        End Set
    End Property

    Public ReadOnly Property ErrorDescription() As String Implements ICreateSampleDatabase.ErrorDescription
        Get
            Return m_szErrorDescription
        End Get
    End Property

    Public Property XMLFilename As String Implements ICreateSampleDatabase.XMLFilename
        Get
            Return m_szXMLFilename
        End Get
        Set(value As String)
            m_szXMLFilename = value
        End Set
    End Property

    Private Sub m_objDBImportExport_ImportComplete() Handles m_objDBImportExport.ImportComplete
        m_objProgressForm.SetLabel("Complete")
        RaiseEvent ImportComplete()
    End Sub

    ''' <summary>
    ''' Storing the message first means ErrorDescription already holds it when listeners react to
    ''' the event.
    ''' </summary>
    Private Sub m_objDBImportExport_ImportError(ByVal szmessage As String) Handles m_objDBImportExport.ImportError
        m_szErrorDescription = szmessage
        RaiseEvent ImportError(szmessage)
    End Sub

    Private Sub m_objDBImportExport_ImportingTable(ByVal szTableName As String, ByVal iCount As Integer, ByVal iTotalCount As Integer) Handles m_objDBImportExport.ImportingTable
        Try
            ' Progress is a percentage; for example, table 3 of 12 gives 25. The Try ensures that
            ' a value the form rejects, such as one from a zero total, still lets the event be
            ' relayed.
            m_objProgressForm.Progress = iCount / iTotalCount * 100
        Catch ex As Exception
            'Do nothing
        End Try
        RaiseEvent ImportingTable(szTableName, iCount, iTotalCount)
    End Sub

    Private Sub m_objDBImportExport_ImportWarning(ByVal szMessage As String) Handles m_objDBImportExport.ImportWarning
        RaiseEvent ImportWarning(szMessage)
    End Sub

    Private Sub m_objDBImportExport_OpeningDatabase() Handles m_objDBImportExport.OpeningDatabase
        RaiseEvent OpeningDatabase()
    End Sub

    Private Sub m_objDBImportExport_ReadingXML() Handles m_objDBImportExport.ReadingXML
        RaiseEvent ReadingXML()
    End Sub

    ''' <summary>
    ''' Only the importer is released here. After this call, an import attempt fails inside the Try
    ''' of CreateSampleDatabase and reports False.
    ''' </summary>
    Public Sub Dispose() Implements ICreateSampleDatabase.Dispose
        m_objDBImportExport.Dispose()
        m_objDBImportExport = Nothing
    End Sub

    ''' <summary>
    ''' Returns True only when the database was created, on either server, and the XML import also
    ''' succeeded.
    ''' </summary>
    Public Function CreateSampleDatabase() As Boolean Implements ICreateSampleDatabase.CreateSampleDatabase
        Dim bReturn As Boolean = False
        Dim bImportStarted As Boolean = False
        Try

            If Not CreateDatabase() Then
                'If it fails happens when trying to create SQL account on a Windows Authenticated install
                If (m_szServer = DEFAULTSERVER And m_szErrorDescription.ToUpper.Contains("SSPI")) Then
                    m_szServer = ALTERNATESERVER
                    If CreateDatabase() Then bReturn = True
                End If
            Else
                bReturn = True
            End If

            If bReturn Then
                ' The form is shown only once creation has succeeded. bImportStarted records this
                ' so the form is closed only if it was shown.
                m_objProgressForm.SetLabel("Preparing sample company...")
                m_objProgressForm.Show()
                m_objProgressForm.Refresh()
                bImportStarted = True

                ' The importer gets the same object that CreateDatabase just configured, so the
                ' import targets the newly created database.
                m_objDBImportExport.SetCompanyObject(m_objCompany)

                If Not m_objDBImportExport.Import(m_szXMLFilename) Then
                    ' Turning a failed import into an exception lets the Catch store the
                    ' importer's message in ErrorDescription.
                    Throw New Exception(m_objDBImportExport.ErrorDescription)
                End If
            End If

        Catch ex As Exception
            m_szErrorDescription = ex.Message
            bReturn = False
        End Try

        ' This sits outside the Try so the form is closed after both success and failure.
        If bImportStarted Then m_objProgressForm.Close()

        Return bReturn
    End Function

    ''' <summary>
    ''' Copies the current fields onto the shared object, hands it to the setup wizard and asks the
    ''' wizard to create the database. The user is passed unchanged here, even when it is empty.
    ''' </summary>
    Private Function CreateDatabase() As Boolean
        Dim objSetup As SetupWizard
        Dim bReturn As Boolean = False
        Try
            objSetup = New SetupWizard
            If m_objCompany Is Nothing Then m_objCompany = New WelnoRix
            With m_objCompany
                .Server = m_szServer
                .Database = m_szDatabaseName
                .User = m_szUser
                .Password = m_szPassword
                .Protocol = m_szProtocol
                .WindowsAuthenticate = m_bWindowsAuthenticate
            End With
            With objSetup
                .SetCompanyObject(m_objCompany)
                bReturn = .CreateDatabase(m_szDatabaseName, m_szServer, m_szUser, _
                                          m_szPassword, m_szProtocol, _
                                          m_bWindowsAuthenticate, "")
                If Not bReturn Then
                    ' The wizard's text is kept so that CreateSampleDatabase can check it for SSPI
                    ' before retrying.
                    m_szErrorDescription = .ErrorDescription
                End If
            End With
        Catch ex As Exception
            m_szErrorDescription = ex.Message
        End Try
        Return bReturn
    End Function

    Public Function OpenSampleDatabase() As Boolean Implements ICreateSampleDatabase.OpenSampleDatabase
        Dim bReturn As Boolean = False

        ' Clearing the error first keeps text from an earlier call out of this call's SSPI check
        ' and its result.
        m_szErrorDescription = ""

        If m_objCompany Is Nothing Then m_objCompany = New WelnoRix

        With m_objCompany
            .Server = m_szServer
            .Database = m_szDatabaseName
            ' An empty user is replaced by ADMIN for opening only.
            .User = IIf(m_szUser = "", "ADMIN", m_szUser)
            .Password = m_szPassword
            .Protocol = m_szProtocol
            .WindowsAuthenticate = m_bWindowsAuthenticate
            If .OpenDatabase() Then
                bReturn = True
            Else
                m_szErrorDescription = .ErrorDescription
                If m_szServer = DEFAULTSERVER And m_szErrorDescription.ToUpper.Contains("SSPI") Then
                    'Try the other one (i.e., the alternate server)
                    .Server = ALTERNATESERVER
                    If .OpenDatabase Then
                        m_szServer = ALTERNATESERVER
                        bReturn = True
                    Else
                        m_szErrorDescription &= vbNewLine & .ErrorDescription
                    End If
                    ' The connection details are appended only in the SSPI branch, to help
                    ' diagnose the failure.
                    m_szErrorDescription &= vbNewLine & "Server: " & m_szServer & " Database: " & m_szDatabaseName & _
                                            " Protocol: " & m_szProtocol & " Windows Authenticated: " & m_bWindowsAuthenticate.ToString
                    If m_szUser.Length > 0 Then m_szErrorDescription &= "User: " & m_szUser

                End If

            End If

            ' If opening fails, the database is created and imported, then opened again.
            ' CreateDatabase resets Server and User from the fields. For example, after a failed
            ' SSPI retry it puts the default server back and may switch to the alternate one
            ' again.
            If Not bReturn Then
                If CreateSampleDatabase() Then
                    m_szServer = .Server
                    ' The ADMIN default must be reapplied because CreateDatabase copied the
                    ' possibly empty m_szUser onto the object.
                    .User = IIf(m_szUser = "", "ADMIN", m_szUser)
                    If .OpenDatabase() Then
                        bReturn = True
                    End If
                End If

            End If
        End With

        Return bReturn
    End Function

    ''' <summary>
    ''' A caller can supply the object here before opening, or read it afterwards to use the opened
    ''' connection.
    ''' </summary>
    Public Property Company() As WelnoRix Implements ICreateSampleDatabase.Company
        Get
            Return m_objCompany
        End Get
        Set(value As WelnoRix)
            m_objCompany = value

        End Set
    End Property


End Class

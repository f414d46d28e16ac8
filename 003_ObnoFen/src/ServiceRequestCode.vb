' Maps one row of the Task table to a service-code object, and the XmlObjectTransfer attributes
' expose it for request and response exchange. Load, the Save overload that takes a code, and
' Delete are marked as the select, update and delete handlers. SetProperties must supply the
' properties object first, because every database call uses its connection. Failures are reported
' through ErrorMessage, which is kept out of the XML, while the properties object is marked
' NonSerialized.
Option Explicit On

Imports SolveTia.modFunctions
Imports SolveTia.modConversions
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports ObnoFen.XmlObjectTransfer

<Serializable()> _
<Request("ServiceCodeRequest")> _
<Response("ServiceCodeResponse")> _
Public Class ServiceRequestCode


    Private m_szCode As String = ""
    Private m_iTime As Integer = 0
    Private m_szSkill As String = ""

    Private m_szShortDescription As String = ""
    Private m_szLongDescription As String = ""

    <NonSerialized()> Private m_objProperties As ESCProperties = Nothing
    Private m_szErrorMessage As String = ""

    <SetPropertiesMethod()> _
    Public Sub SetProperties(ByRef objProperties As ESCProperties)
        m_objProperties = objProperties
    End Sub

    <ErrorProperty(), XmlIgnore()> _
    Public Property ErrorMessage() As String
        Get
            Return m_szErrorMessage
        End Get
        Set(ByVal value As String)
            m_szErrorMessage = value
        End Set
    End Property
    <DefaultValue("")> _
      Public Property Code() As String
        Get
            Return m_szCode
        End Get
        Set(ByVal Value As String)
            m_szCode = Value
        End Set
    End Property
    <DefaultValue("")> _
    Public Property LongDescription() As String
        Get
            Return m_szLongDescription
        End Get
        Set(ByVal Value As String)
            m_szLongDescription = Value
        End Set
    End Property
    <DefaultValue("")> _
    Public Property ShortDescription() As String
        Get
            Return m_szShortDescription
        End Get
        Set(ByVal Value As String)
            m_szShortDescription = Value
        End Set
    End Property
    <DefaultValue("")> _
    Public Property Skill() As String
        Get
            Return m_szSkill
        End Get
        Set(ByVal Value As String)
            m_szSkill = Value
        End Set
    End Property
    <DefaultValue(0I)> _
    Public Property Time() As Integer
        Get
            Return m_iTime
        End Get
        Set(ByVal Value As Integer)
            m_iTime = Value
        End Set
    End Property
    ''' <summary>
    ''' Only rows whose TaskEnter is 0 are read, so a code stored with any other TaskEnter value is
    ''' reported as not found.
    ''' </summary>
    <SelectMethod()> _
    Public Function Load(ByVal Code As String) As Boolean
        Dim bLoad As Boolean = False
        Dim rec As New SolveTia.Recordset
        Try
            With rec
                .Open("SELECT * FROM [Task] WHERE [TaskEnter]=0 AND [Task]='" & SQLStr(Code) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If .EOF Then
                    ErrorMessage = "Service Code " & Code & " was not found"
                    Return False
                End If
                Me.Code = modConversions.ObjectToString(.Fields("Task").Value)
                Me.Time = modConversions.ObjectToInteger(.Fields("Time").Value)
                Me.Skill = modConversions.ObjectToString(.Fields("Skill").Value)
                Me.ShortDescription = modConversions.ObjectToString(.Fields("Desc").Value)
                Me.LongDescription = modConversions.ObjectToString(.Fields("LongDesc").Value)
                .Close()
            End With
            bLoad = True
        Catch ex As Exception
            ' The recordset is closed only if it was opened, because the failure may come from
            ' Open itself.
            If rec.State <> 0 Then
                rec.Close()
            End If
            bLoad = False
            ErrorMessage = ex.Message
        End Try
        Return bLoad
    End Function

    ''' <summary>
    ''' Edits the Task row that has this Code, or adds one, trimming text to each column's defined
    ''' size. The lookup does not filter on TaskEnter, so an existing row is updated whatever its
    ''' TaskEnter value; new rows get TaskEnter 0, which is what Load reads.
    ''' </summary>
    Public Function Save() As Boolean
        Save = False
        Dim szError As String = ""
        If Not Validate(szError) Then
            ErrorMessage = szError
            Return False
        End If
        Dim rec As New SolveTia.Recordset
        Try
            With rec
                .Open("SELECT * FROM [Task] WHERE [Task]='" & SQLStr(Code) & "'", _
                    m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If Not .EOF Then
                    .Edit()
                Else
                    .AddNew()
                    ' Mid keeps the first DefinedSize characters, so a 12-character code in a
                    ' 10-character column is stored as its first 10 characters.
                    .Fields("Task").Value = Mid(Code, 1, .Fields("Task").DefinedSize)
                    .Fields("TaskEnter").Value = 0
                End If
                .Fields("Desc").Value = Mid(Me.ShortDescription, 1, .Fields("Desc").DefinedSize)
                .Fields("Time").Value = Mid(Me.Time, 1, .Fields("Time").DefinedSize)
                ' LongDesc is written without trimming, and every line feed is written as a
                ' carriage return followed by a line feed.
                .Fields("LongDesc").Value = Me.LongDescription.Replace(vbLf, vbCrLf)
                .Fields("Skill").Value = Mid(Me.Skill, 1, .Fields("Skill").DefinedSize)
                .Update()
                .Close()
            End With
            Save = True
        Catch ex As Exception
            Save = False
            If rec.State <> 0 Then
                ' A pending edit or insert is cancelled before closing, so the failed change is
                ' not left on the recordset.
                If rec.EOF = False Then If CBool(rec.EditMode) Then rec.CancelUpdate()
                rec.Close()
            End If
            ErrorMessage = ex.Message
        End Try
    End Function
    <UpdateMethod()> _
    Public Function Save(ByVal Code As String) As Boolean
        If String.IsNullOrEmpty(Code) OrElse Code <> Me.Code Then
            Dim bAddNew As Boolean = False
            Dim rec As New SolveTia.Recordset
            Try
                With rec
                    .Open("SELECT * FROM [Task] WHERE [Task]='" & SQLStr(Code) & "'", _
                            m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    bAddNew = .EOF
                    .Close()
                End With
            Catch ex As Exception
                rec.Close()
                ErrorMessage = ex.Message
                bAddNew = False
            End Try
            If Not bAddNew Then
                ErrorMessage = "Service code " & Me.Code & " already exists"
                Return False
            End If
        End If
        Return Save()
    End Function
    ''' <summary>
    ''' Success is judged by the affected row count, so a code with no row returns False with a
    ''' not-found message; matching rows are deleted whatever their TaskEnter value.
    ''' </summary>
    <DeleteMethod()> Public Function Delete(ByVal Code As String) As Boolean
        Dim lRecordsAffected As Integer = 0
        Delete = False
        m_objProperties.ConnectionObject.Execute("DELETE FROM [Task] WHERE [Task]='" & SQLStr(Code) & "'", lRecordsAffected)
        If lRecordsAffected > 0 Then
            Delete = True
        Else
            Delete = False
            ErrorMessage = "Service code was not found"
        End If
    End Function
    ''' <summary>
    ''' Only an empty Code fails, and ValidationError is left untouched when the code is valid.
    ''' </summary>
    Public Function Validate(ByRef ValidationError As String) As Boolean
        Validate = True
        If String.IsNullOrEmpty(Me.Code) Then
            ValidationError = "Code cannot be empty."
            Validate = False
        End If
    End Function
End Class

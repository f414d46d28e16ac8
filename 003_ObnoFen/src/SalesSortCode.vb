' Keeps one SlSort row, keyed by Code and holding a Desc text, in step with this object. Load
' reads the row into SortCode and Description. Save(Code) refuses a SortCode that already exists,
' then Save() inserts or updates the row. Delete removes the row by code. Each method returns
' False on failure and leaves the reason in ErrorMessage.
Option Explicit On

Imports System.Xml.Serialization
Imports ADODB
Imports SolveTia.modADOLib
Imports SolveTia.modConversions

<Serializable()> _
<XmlObjectTransfer.Request("SalesSortRequest")> _
<XmlObjectTransfer.Response("SalesSortResponse")> _
Public Class SalesSortCode
    Inherits ObjectBase

    Private m_szDescription As String
    Private m_szSortCode As String

#Region "Properties"
    Property Description() As String
        Get
            Return m_szDescription
        End Get
        Set(ByVal Value As String)
            m_szDescription = Value
        End Set
    End Property
    Property SortCode() As String
        Get
            Return m_szSortCode
        End Get
        Set(ByVal Value As String)
            m_szSortCode = Value
        End Set
    End Property
#End Region


    <XmlObjectTransfer.SelectMethod()> _
    Public Overridable Function Load(ByVal Code As String) As Boolean
        Dim Successful As Boolean = False
        Dim rs As New SolveTia.Recordset
        Try
            With rs
                .Open("SELECT * FROM SlSort WHERE Code='" & SQLStr(Code) & "'" _
                    , m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If Not .EOF Then
                    SortCode = ObjectToString(.Fields("Code").Value)
                    Description = ObjectToString(.Fields("Desc").Value)
                    Successful = True
                End If
                .Close()
            End With
        Catch excError As Exception
            If rs.State <> ObjectStateEnum.adStateClosed Then rs.Close()
            Successful = False
            ErrorMessage = excError.Message
        End Try
        Load = Successful
    End Function

    <XmlObjectTransfer.UpdateMethod()> _
    Public Overridable Function Save(ByVal Code As String) As Boolean
        Dim rs As SolveTia.Recordset

        '-- validate entry
        If String.IsNullOrEmpty(Code) Or Code <> SortCode Then
            rs = New SolveTia.Recordset
            Dim Free As Boolean = False
            Try
                With rs
                    .Open("SELECT * FROM SlSort WHERE Code='" & SQLStr(SortCode) & "'" _
                        , m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    ' The code counts as free only if the lookup returns no row; a lookup that
                    ' throws also counts as taken.
                    Free = .EOF
                    .Close()
                End With
            Catch excError As Exception
                If rs.State <> ObjectStateEnum.adStateClosed Then rs.Close()
                Free = False
                ErrorMessage = excError.Message
            End Try
            If Not Free Then
                ErrorMessage = "Sales Sort code " & SortCode & " already exists"
                Return False
            End If
        End If
        ' Calls the parameterless overload, which does the actual write.
        Save = Save()

    End Function

    ''' <summary>
    ''' Adds a row with the Code when none matches SortCode, otherwise edits the matching row, then
    ''' writes Desc either way; it does no duplicate check itself.
    ''' </summary>
    Overridable Function Save() As Boolean

        Dim Successful As Boolean = False
        Dim rs As New SolveTia.Recordset

        Try
            With rs
                .Open("SELECT * FROM SlSort WHERE Code='" & SQLStr(SortCode) & "'" _
                    , m_objProperties.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If .EOF Then
                    .AddNew()
                    .SetFieldValue("Code", SortCode)
                Else
                    .Edit()
                End If
                .SetFieldValue("Desc", Description)
                .Update()
                .Close()
                Successful = True
            End With
        Catch excError As Exception
            If rs.State <> ObjectStateEnum.adStateClosed Then
                ' A pending AddNew or Edit is cancelled before closing, so the partial change is
                ' discarded.
                If Not rs.EOF Then
                    If rs.EditMode <> EditModeEnum.adEditNone Then rs.CancelUpdate()
                End If
                rs.Close()
            End If
            Successful = False
            ErrorMessage = excError.Message
        End Try
        Save = Successful
    End Function

    <XmlObjectTransfer.DeleteMethod()> _
    Public Overridable Function Delete(ByVal Code As String) As Boolean
        Dim Succesful As Boolean = False
        Dim RecsAffected As Integer = 0

        '-- Remove records
        m_objProperties.ConnectionObject.Execute("DELETE FROM [SlSort] WHERE [Code]='" & SQLStr(Code) & "'", RecsAffected)

        ' Zero affected rows means no row had that code.
        If RecsAffected > 0 Then
            Succesful = True

        Else
            Succesful = False
            ErrorMessage = "Sales Sort code was not found"

        End If
        Delete = Succesful
    End Function
End Class

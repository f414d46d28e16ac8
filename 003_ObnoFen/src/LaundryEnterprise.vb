' Defines LaborRate, which reads and writes one CustLaborRate row; Manufacturer, which configures
' its single-field base with a fixed key; and LaunchApp, which opens a file through Process.Start.
' LaborRate takes its connection from the inherited m_objProperties and reports failures through
' ErrorMessage. Its Save(ID) treats an empty ID as a create and checks for a duplicate name, then
' Save() inserts or edits the row matched by ID. Delete refuses while any Location still
' references the rate.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports ObnoFen.XmlObjectTransfer
Imports SolveTia
Imports CursorTypeEnum = ADODB.CursorTypeEnum
Imports LockTypeEnum = ADODB.LockTypeEnum

#Region "Laundry Enterprise Classes"

#Region "LaborRate Class"

<RequestAttribute("LaborRateRequest"), ResponseAttribute("LaborRateResponse")> _
<Serializable()> _
Public Class LaborRate
    Inherits ObjectBase

    ''' <summary>
    ''' Key of the CustLaborRate row; Save(ID) overwrites it with its argument before calling
    ''' Save().
    ''' </summary>
    Public ID As String = ""
    Private m_szName As String = ""
    Private m_bActive As Boolean = True
    Private m_dblLaborRate As Double = 0
    Private m_dblHelperRate As Double = 0

    <SelectMethod()> _
    Public Function Load(ByVal ID As String) As Boolean
        Dim bNoError As Boolean = True
        Dim rs As New Recordset()
        Try
            With rs
                .Open("SELECT * FROM CustLaborRate WHERE ID='" & SQLStr(ID) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, _
                     LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    Name = ObjectToString(.Fields("Name").Value)
                    ' Any Inactive text other than "0" makes Active False.
                    Active = If(ObjectToString(.Fields("Inactive").Value) <> "0", False, True)
                    ' qf holds the value of the Labor column.
                    qf = ObjectToDouble(.Fields("Labor").Value)
                    HelperRate = ObjectToDouble(.Fields("Helper").Value)

                    bNoError = True
                End If

                .Close()
            End With
        Catch ex As Exception
            ' State 0 is adStateClosed, so only an open recordset is closed.
            If rs.State <> 0 Then
                rs.Close()
            End If
            bNoError = False
            ErrorMessage = ex.Message
        End Try
        Return bNoError
    End Function

    <UpdateMethodAttribute()> _
    Public Function Save(ByVal ID As String) As Boolean
        If String.IsNullOrEmpty(ID) Then
            Dim blnIsNew As Boolean = False 'TRUE, if an existing labor rate was not found
            Dim rs As New Recordset()
            Try
                With rs
                    .Open("SELECT * FROM CustLaborRate WHERE Name='" & SQLStr(Name) & "'", m_objProperties.ConnectionObject, _
                            CursorTypeEnum.adOpenForwardOnly, _
                            LockTypeEnum.adLockReadOnly, -1)
                    blnIsNew = .EOF
                    .Close()
                End With
            Catch ex As Exception
                If rs.State <> 0 Then
                    ' A pending edit is cancelled first, so Close is not called in the middle of
                    ' an edit.
                    If Not rs.EOF AndAlso rs.EditMode <> 0 Then
                        rs.CancelUpdate()
                    End If
                    rs.Close()
                End If
                blnIsNew = False
                ErrorMessage = ex.Message
            End Try
            If Not blnIsNew Then
                ErrorMessage = "Labor Rate " & Name & " already exists"
                Return False
            End If
        End If

        Me.ID = ID
        Return Save()
    End Function

    ''' <summary>
    ''' Finds the row by ID with an updatable cursor; no match inserts a row with a new GUID as its
    ''' ID, otherwise the existing row is edited. Inactive is written as the negation of Active, the
    ''' inverse of the mapping in Load.
    ''' </summary>
    Public Function Save() As Boolean
        Dim bSaved As Boolean = False
        Dim rs As New Recordset()
        Try
            With rs
                .Open("SELECT * FROM CustLaborRate WHERE ID='" & SQLStr(ID) & "'", m_objProperties.ConnectionObject, _
                     CursorTypeEnum.adOpenStatic, _
                     LockTypeEnum.adLockOptimistic, -1)

                If .EOF Then
                    .AddNew()
                    .Fields("ID").Value = Guid.NewGuid().ToString()
                Else
                    .Edit()
                End If

                .SetFieldValue("Name", Name)
                .Fields("Inactive").Value = Not Active
                .Fields("Labor").Value = qf
                .Fields("Helper").Value = HelperRate

                .Update()
                .Close()
            End With
            bSaved = True
        Catch ex As Exception
            If rs.State <> 0 Then
                If Not rs.EOF AndAlso rs.EditMode <> 0 Then
                    rs.CancelUpdate()
                End If
                rs.Close()
            End If
            bSaved = False
            ErrorMessage = ex.Message
        End Try
        Return bSaved
    End Function

    <DeleteMethodAttribute()> _
    Public Function Delete(ByVal ID As String) As Boolean
        Dim res As Boolean = False
        Dim rs As New Recordset()
        rs.Open("SELECT TOP 1 CustNo FROM Location WHERE LaborID = '" & SQLStr(ID) & "'", _
                m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
        If Not rs.EOF Then
            ErrorMessage = "You cannot delete the labor rate code - it is being used by customer " & _
                           rs.Fields("CustNo").Value
            Return False
        End If
        rs.Close()

        ' Must be OK to delete the labor rate
        Dim nRowsAffected As Integer = 0
        m_objProperties.ConnectionObject.Execute("DELETE FROM [CustLaborRate] WHERE [ID]='" & SQLStr(ID) & "'", _
                                                 nRowsAffected, -1)
        If nRowsAffected > 0 Then
            res = True
        Else
            res = False
            ErrorMessage = "Labor Rate was not found"
        End If

        Return res
    End Function

    <DefaultValue(True)> _
    Public Property Active() As Boolean
        Get
            Return m_bActive
        End Get
        Set(ByVal value As Boolean)
            m_bActive = value
        End Set
    End Property

    <DefaultValue(0.0)> _
    Public Property HelperRate() As Double
        Get
            Return m_dblHelperRate
        End Get
        Set(ByVal value As Double)
            m_dblHelperRate = value
        End Set
    End Property

    <DefaultValue(0.0)> _
    Public Property qf() As Double
        Get
            Return m_dblLaborRate
        End Get
        Set(ByVal value As Double)
            m_dblLaborRate = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_szName
        End Get
        Set(ByVal value As String)
            m_szName = value
        End Set
    End Property
End Class

#End Region

#Region "Smart Tag Manufacturer Class"

''' <summary>
''' XmlInclude lets XmlSerializer recognize clsSingleFieldBase.SingleItem when it handles this type.
''' </summary>
<RequestAttribute("ManufacturerRequest"), ResponseAttribute("ManufacturerResponse")> _
<Serializable()> _
<XmlInclude(GetType(clsSingleFieldBase.SingleItem))> _
Public Class Manufacturer
    Inherits clsSingleFieldBase

    Public Sub New()
        ' This constructor only supplies the "Manufact" argument; all other behaviour comes from
        ' the base class.
        MyBase.New("Manufact")
    End Sub
End Class

#End Region


Public Class LaunchApp
    Implements ILaunchApp

    ''' <summary>
    ''' Any exception from Process.Start is shown in a critical message box and turned into False
    ''' rather than rethrown.
    ''' </summary>
    Public Function Launch(ByVal File As String) As Boolean Implements ILaunchApp.Launch
        Try
            Process.Start(File)
            Return True
        Catch ex As Exception
            modUtilsBase.ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error")
            Return False
        End Try
    End Function
End Class

#End Region

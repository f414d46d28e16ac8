''' <summary>
''' One dispatch type (DispatchType table; Dispatch.Terms holds its name), read and written
''' through SolveTia's DispatchTypeController.
''' </summary>
Public Class DispatchType

    Private m_Model As New SolveTia.Models.DispatchTypeModel With {.Name = "", .OriginalName = "", .Active = True}

    Public Sub SetConnection(ByVal Conn As SolveTia.DatabaseConnection)
    End Sub

    Public Property Name() As String
        Get
            Return m_Model.Name
        End Get
        Set(ByVal value As String)
            m_Model.Name = value
        End Set
    End Property

    Public Property Active() As Boolean
        Get
            Return m_Model.Active
        End Get
        Set(ByVal value As Boolean)
            m_Model.Active = value
        End Set
    End Property

    Public Property Billable() As Boolean
        Get
            Return m_Model.Billable
        End Get
        Set(ByVal value As Boolean)
            m_Model.Billable = value
        End Set
    End Property

    ''' <summary>False when no type of that name exists.</summary>
    Public Function Load(ByVal szName As String) As Boolean
        Try
            m_Model = SolveTia.SQLControllers.DispatchTypeController.Load(szName)
            Return True
        Catch ex As SolveTia.Exceptions.ESCRecordNotFoundException
            Return False
        End Try
    End Function

    ''' <summary>Updates the type of this name when it exists, else adds it.</summary>
    Public Function Save() As Boolean
        Try
            Dim bChanged As Boolean
            Dim objOld As New DispatchType
            If objOld.Load(m_Model.Name) Then
                m_Model.OriginalName = m_Model.Name
                SolveTia.SQLControllers.DispatchTypeController.Modify(m_Model, bChanged)
            Else
                SolveTia.SQLControllers.DispatchTypeController.Add(m_Model)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

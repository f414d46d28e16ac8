''' <summary>
''' Reads and writes one row of the ShipVia table, holding its name and an active flag that is
''' stored inverted in the Inactive column. Load records the loaded name as the original name, and
''' Save uses it to rename the row and repoint matching PO rows in the same transaction before
''' writing the flag. A connection must be set through SetProperties or SetConnection before Load or
''' Save, and failures are read back through ErrorDescription.
''' </summary>
Public Class ShippingMethod
    Private m_Name As String = ""
    ''' <summary>
    ''' Name as last loaded; it is empty for a new object, which makes Save insert a row instead of
    ''' renaming one.
    ''' </summary>
    Private m_OrgName As String = ""
    Private m_Active As Boolean = True
    Private m_Prop As ESCProperties = Nothing
    Private m_Conn As SolveTia.DatabaseConnection = Nothing
    Private m_Err As String = ""
    Public Function ErrorDescription() As String
        ErrorDescription = m_Err
    End Function

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
        m_Conn = Prop.ConnectionObject
    End Sub

    Public Sub SetConnection(ByVal obj As SolveTia.DatabaseConnection)
        m_Conn = obj
    End Sub

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    Public Property Active() As Boolean
        Get
            Return m_Active
        End Get
        Set(ByVal Value As Boolean)
            m_Active = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns False with ErrorDescription set when no row matches; database errors here are not
    ''' caught.
    ''' </summary>
    Public Function Load(ByVal Name As String) As Boolean
        Dim rec As New SolveTia.Recordset
        Dim bLoad As Boolean = False
        rec.Open("SELECT * FROM ShipVia WHERE [Name] = '" & modADOLib.SQLStr(Name) & "'", _
            m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If rec.EOF = False Then
            m_Name = rec.Fields.Item("Name").Value
            m_OrgName = m_Name
            m_Active = Not CBool(rec.Fields.Item("Inactive").Value)
            bLoad = True
        Else
            m_Err = "Shipping Method doesn't exist"
        End If
        rec.Close()
        Load = bLoad
    End Function

    Public Function Save() As Boolean
        Dim rec As New SolveTia.Recordset
        Dim bSave As Boolean = False
        Try
            m_Conn.BeginTrans()
            ' A rename runs only when a name was loaded and has since changed; if the ShipVia
            ' update throws, the transaction is rolled back and the message suggests the new name
            ' may already be taken.
            If m_OrgName.Length > 0 And m_OrgName <> m_Name Then
                Try
                    m_Conn.Execute("UPDATE ShipVia SET [Name] = '" & modADOLib.SQLStr(m_Name) & _
                        "' WHERE [Name] = '" & modADOLib.SQLStr(m_OrgName) & "'")
                Catch ex As Exception
                    m_Err = "Could not change the name of the shipping method.  The shipping method you specified may already exist."
                    m_Conn.RollbackTrans()
                    Return bSave
                End Try
                ' PO rows that use the old name are moved to the new one inside the same
                ' transaction, so a later failure rolls both changes back.
                m_Conn.Execute("UPDATE PO SET ShipVia = '" & modADOLib.SQLStr(m_Name) & "' WHERE ShipVia = '" & modADOLib.SQLStr(m_OrgName) & "'")
            End If
            rec.Open("SELECT * FROM ShipVia WHERE [Name] = '" & modADOLib.SQLStr(m_Name) & "'", _
                m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' After a rename the row is found under its new name and edited; a name with no row is
            ' inserted.
            If rec.EOF Then
                rec.AddNew()
                rec.Fields.Item("Name").Value = m_Name
            Else
                rec.Edit()
            End If
            rec.Fields.Item("Inactive").Value = Not m_Active
            rec.Update()
            rec.Close()
            bSave = True
            m_Conn.CommitTrans()
        Catch ex As Exception
            m_Err = ex.Message
            ' State is nonzero only once the recordset is open, so a failure before or during Open
            ' skips the cancel and close.
            If rec.State Then
                If rec.EditMode Then
                    rec.CancelUpdate()
                End If
                rec.Close()
            End If
            m_Conn.RollbackTrans()
        End Try
        Save = bSave
    End Function
End Class

' Maps one row of the Terms table to an object that the XmlObjectTransfer attributes expose as
' TermsRequest and TermsResponse, with Load as the select method, Save(TermID) as the update
' method and Delete as the delete method. Load and LoadByName read a row through the shared Fill,
' which also remembers the loaded name in m_szOrgTerms. Save writes the row matched by the current
' Term name. When that name differs from the remembered one, Save carries the new name into every
' listed table that stores terms by name. Delete refuses while any customer or vendor still uses
' the name. Load, LoadByName and Save report failures through ErrorMessage and a False result,
' while Delete lets query errors propagate.
Option Explicit On 

<System.Serializable(), ObnoFen.XmlObjectTransfer.Request("TermsRequest"), ObnoFen.XmlObjectTransfer.Response("TermsResponse")> _
Public Class Terms
    Inherits ObjectBase
    ''' <summary>
    ''' Name as last read by Fill, and empty for a term that was never loaded. Save compares it with
    ''' Term to decide whether a rename must be carried into other tables.
    ''' </summary>
    Private m_szOrgTerms As String
    Private m_szTerm As String
    Private m_iType As Types
    Private m_iNetDue As Integer
    Private m_iPaidWithin As Integer
    Private m_iNetDueDay As Integer
    Private m_iNxtMoDay As Integer
    Private m_iDiscDay As Integer
    Private m_dblDiscount As Double
    ''' <summary>
    ''' Excluded from XML serialization, so it is set only by Fill or by code that assigns it
    ''' directly.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public TermID As String
    ''' <summary>
    ''' Starts every field at its empty or zero value, matching the DefaultValue attributes on the
    ''' properties, with Type set to Standard.
    ''' </summary>
    Public Sub New()
        m_szOrgTerms = ""
        m_szTerm = ""
        m_iType = Types.Standard
        m_iNetDue = 0
        m_iPaidWithin = 0
        m_iNetDueDay = 0
        m_iNxtMoDay = 0
        m_iDiscDay = 0
        m_dblDiscount = 0
        TermID = ""
    End Sub

    ''' <summary>
    ''' Reads the row with this TermID. Returns True only when a row was found and filled, and False
    ''' when none matched or the query failed, with the exception text left in ErrorMessage.
    ''' </summary>
    <ObnoFen.XmlObjectTransfer.SelectMethod()> _
    Public Function Load(ByVal TermID As String) As Boolean
        Dim bReturn As Boolean = False
        Dim rs As New SolveTia.Recordset
        Try
            With rs
                .Open("SELECT * FROM Terms WHERE TermID = '" & SQLStr(TermID) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not .EOF Then
                    Fill(rs)
                    bReturn = True
                End If
                .Close()
            End With

        Catch ex As Exception
            ' A nonzero State means the recordset is still open, so it is closed before the error
            ' is recorded.
            If rs.State <> Nothing Then rs.Close()
            bReturn = False
            ErrorMessage = ex.Message
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Same as Load but matches on the Term name column. If several rows share the name, only the
    ''' first one returned is filled.
    ''' </summary>
    Public Function LoadByName(ByVal Terms As String) As Boolean
        Dim bReturn As Boolean = False
        Dim rs As New SolveTia.Recordset
        Try
            With rs
                .Open("SELECT * FROM Terms WHERE Term = '" & SQLStr(Terms) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not .EOF Then
                    Fill(rs)
                    bReturn = True
                End If
                .Close()
            End With

        Catch ex As Exception
            If rs.State <> Nothing Then rs.Close()
            bReturn = False
            ErrorMessage = ex.Message
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Copies one row into the properties. Enum.Parse accepts the Type column's text as either an
    ''' enum name or its number and throws for anything else, which the callers' Catch turns into
    ''' False. The name is also kept in m_szOrgTerms so a later rename can be detected.
    ''' </summary>
    Private Sub Fill(ByVal rs As SolveTia.Recordset)
        With rs
            TermID = CStr(.Fields("TermID").Value)
            Term = CStr(.Fields("Term").Value)
            Type = CType(System.Enum.Parse(GetType(Types), CStr(.Fields("Type").Value)), Types)
            NetDue = ObjectToInteger(.Fields("NetDue").Value)
            PaidWithin = ObjectToInteger(.Fields("PaidWithin").Value)
            NetDueDay = ObjectToInteger(.Fields("NetDueDay").Value)
            NxtMoDay = ObjectToInteger(.Fields("NxtMoDay").Value)
            DiscDay = ObjectToInteger(.Fields("DiscDay").Value)
            Discount = ObjectToDouble(.Fields("Discount").Value)

            m_szOrgTerms = Term
        End With
    End Sub

    ''' <summary>
    ''' An empty TermID marks a new term, and Save() is called only after confirming no row already
    ''' has this name; otherwise it returns False with a message. A non-empty TermID skips the check
    ''' and goes straight to Save().
    ''' </summary>
    <ObnoFen.XmlObjectTransfer.UpdateMethod()> _
    Public Function Save(ByVal TermID As String) As Boolean
        If String.IsNullOrEmpty(TermID) Then
            Dim bResult As Boolean = False
            Dim rs As New SolveTia.Recordset
            Try
                With rs
                    .Open("SELECT * FROM Terms WHERE Term = '" & SQLStr(Term) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    ' EOF here means no existing row uses the name.
                    bResult = .EOF
                    .Close()
                    If Not bResult Then
                        ErrorMessage = "Term with such name already exists"
                        Return False
                    End If
                End With
            Catch ex As Exception
                If rs.State <> Nothing Then rs.Close()
                ErrorMessage = ex.Message
                bResult = False
            End Try
        End If
        Return Save()
    End Function

    ''' <summary>
    ''' Finds the row by the current Term name, not by TermID, using a static optimistic cursor so
    ''' the row can be edited. When no row has that name, a new row is added with a freshly
    ''' generated GUID string as its TermID.
    ''' </summary>
    Public Function Save() As Boolean
        Dim bSaved As Boolean = False
        Dim rs As New SolveTia.Recordset
        Try
            With rs
                .Open("SELECT * FROM Terms WHERE Term = '" & SQLStr(Term) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If .EOF Then
                    .AddNew()
                    .Fields("TermID").Value = Guid.NewGuid().ToString()
                Else
                    .Edit()
                End If
                ' Truncates the name to the column width: with a 20-character column, a
                ' 25-character name is stored as its first 20 characters.
                .Fields("Term").Value = Mid(Term, 1, .Fields("Term").DefinedSize)
                .Fields("Type").Value = Type
                .Fields("NetDue").Value = NetDue
                .Fields("PaidWithin").Value = PaidWithin
                .Fields("NetDueDay").Value = NetDueDay
                .Fields("NxtMoDay").Value = NxtMoDay
                .Fields("DiscDay").Value = DiscDay
                .Fields("Discount").Value = Discount
                .Update()
                .Close()
            End With

            ' A rename is cascaded only for a term that was loaded (m_szOrgTerms non-empty) and
            ' whose name has changed. New terms skip this block.
            If Len(m_szOrgTerms) > 0 And Not m_szOrgTerms = Term Then
                'the manager really wanted to change the terms name. 
                'so now we gotta update tables that 
                'rely on this value to contain this name.

                m_objProperties.ConnectionObject.Execute("UPDATE Customer SET [Terms] = '" & SQLStr(Term) & "' WHERE [Terms] = '" & SQLStr(m_szOrgTerms) & "'")
                m_objProperties.ConnectionObject.Execute("UPDATE InvenAct SET [Terms] = '" & SQLStr(Term) & "' WHERE [Terms] = '" & SQLStr(m_szOrgTerms) & "'")
                m_objProperties.ConnectionObject.Execute("UPDATE [PO] SET [Terms] = '" & SQLStr(Term) & "' WHERE [Terms] = '" & SQLStr(m_szOrgTerms) & "'")
                ' Sales keeps the name in SlTerms rather than in a Terms column.
                m_objProperties.ConnectionObject.Execute("UPDATE Sales SET [SlTerms] = '" & SQLStr(Term) & "' WHERE [SlTerms] = '" & SQLStr(m_szOrgTerms) & "'")
                m_objProperties.ConnectionObject.Execute("UPDATE [Vendor] SET [Terms] = '" & SQLStr(Term) & "' WHERE [Terms] = '" & SQLStr(m_szOrgTerms) & "'")

                ' If the renamed term was the application's default terms setting, the setting
                ' follows the new name.
                If m_objProperties.Value(ESCPropertiesBase.eProperties.propDefTerms) = m_szOrgTerms Then
                    m_objProperties.ValueStr(ESCPropertiesBase.eProperties.propDefTerms) = Term
                End If
            End If
            bSaved = True
        Catch ex As Exception
            ' Cancels a pending AddNew or Edit before closing, so the half-written row is
            ' discarded with the recordset.
            If rs.State <> Nothing Then
                If rs.EOF = False Then
                    If rs.EditMode <> 0 Then rs.CancelUpdate()
                End If
                rs.Close()
            End If
            ErrorMessage = ex.Message
            bSaved = False
        End Try

        Return bSaved
    End Function

    ''' <summary>
    ''' Looks up the name for this TermID, then refuses with a message while any Customer or Vendor
    ''' row still uses that name. There is no Try block here, so query errors reach the caller.
    ''' </summary>
    <ObnoFen.XmlObjectTransfer.DeleteMethod()> _
    Public Function Delete(ByVal TermID As String) As Boolean
        Dim sTerms As String = ""
        Dim goDB As SolveTia.DatabaseConnection
        goDB = m_objProperties.ConnectionObject 'Handles to the application properties
        Dim rsTerms As New SolveTia.Recordset
        Dim rs As SolveTia.Recordset

        With rsTerms
            .Open("SELECT Term FROM Terms WHERE TermID='" & SQLStr(TermID) & "'", goDB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not .EOF Then
                sTerms = CStr(.Fields("Term").Value)
            Else
                ErrorMessage = "Term was not found"
                Return False
            End If
        End With

        rs = New SolveTia.Recordset
        rs.Open("SELECT Terms FROM Customer WHERE Terms = '" & SQLStr(sTerms) & "'", goDB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            rs.Close()
            ErrorMessage = "The terms you are trying to delete are being used on at least 1 customer."
            Return False
        Else
            rs.Close()
        End If

        rs.Open("SELECT Terms FROM Vendor WHERE Terms = '" & SQLStr(sTerms) & "'", goDB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            rs.Close()
            ErrorMessage = "The terms you are trying to delete are being used on at least 1 vendor."
            ' Exit Function leaves the Boolean result at its default, False.
            Exit Function
        Else
            rs.Close()
        End If
        ' Deletes by name, so every Terms row carrying that name is removed, not only the one with
        ' this TermID.
        goDB.Execute("DELETE FROM Terms WHERE Term = '" & SQLStr(sTerms) & "'")
        Return True
    End Function

#Region "Properties"

    ''' <summary>
    ''' XmlSerializer honours DefaultValue and omits a property whose value equals the default.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0)> _
    Public Property DiscDay() As Integer
        Get
            Return m_iDiscDay
        End Get
        Set(ByVal Value As Integer)
            m_iDiscDay = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0.0)> _
    Public Property Discount() As Double
        Get
            Return m_dblDiscount
        End Get
        Set(ByVal Value As Double)
            m_dblDiscount = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property NetDue() As Integer
        Get
            Return m_iNetDue
        End Get
        Set(ByVal Value As Integer)
            m_iNetDue = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property NetDueDay() As Integer
        Get
            Return m_iNetDueDay
        End Get
        Set(ByVal Value As Integer)
            m_iNetDueDay = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property NxtMoDay() As Integer
        Get
            Return m_iNxtMoDay
        End Get
        Set(ByVal Value As Integer)
            m_iNxtMoDay = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(0)> _
    Public Property PaidWithin() As Integer
        Get
            Return m_iPaidWithin
        End Get
        Set(ByVal Value As Integer)
            m_iPaidWithin = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Public Property Term() As String
        Get
            Return m_szTerm
        End Get
        Set(ByVal Value As String)
            m_szTerm = Value
        End Set
    End Property

    ''' <summary>
    ''' The default 0 corresponds to Standard.
    ''' </summary>
    <System.ComponentModel.DefaultValue(CShort(0))> _
    Public Property Type() As Types
        Get
            Return m_iType
        End Get
        Set(ByVal Value As Types)
            m_iType = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Stored as Short. TermsCalculate.Calculate switches on the raw values 0 and 1, so a new
    ''' member needs its own branch there.
    ''' </summary>
    Public Enum Types As Short
        Standard = 0
        DateDriven = 1
    End Enum

End Class

' Lets a user view and overwrite the stored next value of one named counter. The caller must set
' the connection, key, label and length before showing the form, since the load handler reads them
' to fill the text box from the matching Counter row. OK writes the padded text back to that row,
' adding the row if it is missing, and closes with an OK result.
Imports SolveTia

Friend Class frmNextNumber
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing until SetConnection is called; both database handlers depend on it.
    ''' </summary>
    Private m_objConn As DatabaseConnection = Nothing
    Private m_szCounterLabel As String = ""
    Private m_szCounterKey As String = ""
    Private m_iCounterLength As Integer = 0

    Public Property CounterLabel() As String
        Get
            Return m_szCounterLabel
        End Get
        Set(ByVal value As String)
            m_szCounterLabel = value
        End Set
    End Property

    Public Property CounterKey() As String
        Get
            Return m_szCounterKey
        End Get
        Set(ByVal value As String)
            m_szCounterKey = value
        End Set
    End Property

    Public Property CounterLength() As Integer
        Get
            Return m_iCounterLength
        End Get
        Set(ByVal value As Integer)
            m_iCounterLength = value
        End Set
    End Property

    Public Sub SetConnection(ByVal objConn As DatabaseConnection)
        m_objConn = objConn
    End Sub
    Public Sub DisableCancel()
        btnCancel.Enabled = False
    End Sub
    Private Sub frmNextNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = m_szCounterLabel
        txtCounter.MaxLength = m_iCounterLength
        txtCounter.Text = ""
        Dim objRs As New Recordset
        With objRs
            ' Quotes in the key are doubled so it matches as a literal; with no matching row the
            ' box starts at "1". Example: a stored 42 with length 6 shows 000042, while a length
            ' of 0 leaves the text unpadded.
            .Open("SELECT * FROM [Counter] WHERE [Name] = '" & Replace(m_szCounterKey, "'", "''") & "';", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not .EOF Then
                txtCounter.Text = CStr(.Fields("Next").Value)
            Else
                txtCounter.Text = "1"
            End If
            txtCounter.Text = txtCounter.Text.PadLeft(m_iCounterLength, "0"c)
            .Close()

        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim objRs As New Recordset
        With objRs
            ' An updatable static cursor lets one query serve both editing the found row and
            ' appending a new one; Name is written in either case.
            .Open("SELECT * FROM [Counter] WHERE [Name] = '" & Replace(m_szCounterKey, "'", "''") & "';", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            If Not .EOF Then
                .Edit()
            Else
                .AddNew()
            End If
            .Fields("Name").Value = m_szCounterKey
            .Fields("Next").Value = txtCounter.Text.PadLeft(m_iCounterLength, "0"c)
            .Update()
            .Close()
        End With
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp(Me.Text)
    End Sub

    Private Sub txtCounter_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCounter.LostFocus
        ' Repads after typing, so an entry of 7 becomes 0007 when the length is 4.
        txtCounter.Text = txtCounter.Text.PadLeft(m_iCounterLength, "0"c)
    End Sub
End Class

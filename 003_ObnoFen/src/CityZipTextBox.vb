''' <summary>
''' Looks up a typed postal code in a ZipCodes table, fills the linked city, state and zip boxes,
''' and can write the current city/state/zip combination back to that table. The host links the
''' three boxes through the control properties and supplies the database connection through
''' SetConnection. Without a connection, neither the lookup nor the save does anything. Entering the
''' box clears a changed flag and any edit sets it, so validation only queries after the user
''' actually changed the text. One matching row fills the boxes directly, while several rows are
''' offered in a selection dialog.
''' </summary>
Public Class CityZipTextBox
    Inherits System.Windows.Forms.TextBox
    ''' <summary>
    ''' City and zip links use this same control type, so one instance can act as the zip box while
    ''' pointing at another for the city.
    ''' </summary>
    Dim m_City As CityZipTextBox
    Dim m_State As TextBox
    Dim m_Zip As CityZipTextBox
    Dim m_Conn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' Set by OnTextChanged and reset by OnEnter; OnValidated uses it to skip the lookup when the
    ''' text was not edited during this visit.
    ''' </summary>
    Dim m_TextChanged As Boolean = False

    Public Property CityControl() As CityZipTextBox
        Get
            Return m_City
        End Get
        Set(ByVal value As CityZipTextBox)
            m_City = value
        End Set
    End Property

    Public Property StateControl() As TextBox
        Get
            Return m_State
        End Get
        Set(ByVal value As TextBox)
            m_State = value
        End Set
    End Property

    Public Property ZipControl() As CityZipTextBox
        Get
            Return m_Zip
        End Get
        Set(ByVal value As CityZipTextBox)
            m_Zip = value
        End Set
    End Property

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        ' Each typed character is also passed to Properstring with False as its third argument.
        Properstring(Me, e, False)
    End Sub

    Protected Overrides Sub OnValidated(ByVal e As System.EventArgs)
        MyBase.OnValidated(e)
        ' Looks up only when the text changed since focus arrived and the state box is still
        ' empty, so a state that is already filled in is never overwritten.
        If m_TextChanged = True And m_State.TextLength = 0 Then
            If Not m_Conn Is Nothing Then
                ' Length gate: "12345" (length 5) is queried, while "12345-6789" (length 10) is
                ' not.
                If TextLength < 8 Then
                    Dim LocationSet As New SolveTia.Recordset
                    With LocationSet
                        ' Exact match on the Zip column against the box's full text, read
                        ' forward-only and read-only because the rows are only copied out.
                        .Open("SELECT * FROM ZipCodes WHERE Zip = '" & SQLStr(Text) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                        If Not .EOF Then
                            Dim cSelects As New List(Of String)
                            Dim Selected As String

                            Do While Not .EOF
                                ' Each row is packed as City, tab, State, tab, Zip, so one string
                                ' fits in the list and splits back into three parts by index.
                                cSelects.Add(.Fields("City").Value & ChrW(9) & .Fields("State").Value & ChrW(9) & .Fields("Zip").Value)
                                .MoveNext()
                            Loop
                            ' One row fills the linked boxes at once, and two or more rows go to
                            ' the selection dialog.
                            If cSelects.Count = 1 Then
                                Dim arSplit() As String
                                arSplit = cSelects.Item(0).Split(ChrW(9))
                                If Not m_City Is Nothing Then m_City.Text = arSplit(0)
                                If Not m_State Is Nothing Then m_State.Text = arSplit(1).ToUpper
                                If Not m_Zip Is Nothing Then m_Zip.Text = arSplit(2)
                            Else
                                Dim sel As New frmZipCodeSelect
                                With sel
                                    .List = cSelects
                                    .ShowDialog()
                                    Selected = .SelectedItem
                                    ' An empty SelectedItem means nothing was chosen, so the boxes
                                    ' are left as they were.
                                    If Selected.Length > 0 Then
                                        Dim arSplit() As String
                                        arSplit = Selected.Split(ChrW(9))
                                        If Not m_City Is Nothing Then m_City.Text = arSplit(0)
                                        If Not m_State Is Nothing Then m_State.Text = arSplit(1).ToUpper
                                        If Not m_Zip Is Nothing Then m_Zip.Text = arSplit(2)
                                        m_Zip.Focus()
                                    End If
                                    .Dispose()
                                End With
                            End If
                            cSelects.Clear()
                        End If
                        .Close()
                    End With
                End If
            End If
        End If

    End Sub

    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        MyBase.OnEnter(e)
        m_TextChanged = False
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        m_TextChanged = True
    End Sub

    ''' <summary>
    ''' Saves the linked city/state/zip so later lookups find it; it needs all three boxes and a
    ''' connection, and it does nothing when the zip or city is empty.
    ''' </summary>
    Public Sub SaveZipCode()
        If Not m_City Is Nothing And Not m_State Is Nothing And Not m_Zip Is Nothing Then
            If Not m_Conn Is Nothing Then
                If m_Zip.TextLength > 0 And m_City.TextLength > 0 Then
                    Dim LocationSet As New SolveTia.Recordset
                    With LocationSet
                        ' Matches on the first five characters of the zip together with the city,
                        ' so "12345-6789" is looked up and stored as "12345".
                        .Open("SELECT * FROM ZipCodes WHERE Zip = '" & SQLStr(Mid(m_Zip.Text, 1, 5)) & "'" & " and City = '" & SQLStr(m_City.Text) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                        If .EOF Then
                            .AddNew()
                        Else
                            ' When the found row's city and state already equal the boxes exactly,
                            ' nothing is written; otherwise that row is edited, for example to
                            ' change its state.
                            If m_City.Text = .Fields("City").Value And m_State.Text = .Fields("State").Value Then
                                .Close()
                                Exit Sub
                            Else
                                .Edit()
                            End If
                        End If
                        ' Uses the same five-character cut as the query, so the stored row matches
                        ' later searches for the short code.
                        .Fields("Zip").Value = Mid(m_Zip.Text, 1, 5)
                        .Fields("City").Value = m_City.Text
                        .Fields("State").Value = m_State.Text
                        .Update()
                        .Close()
                    End With
                End If
            End If
        End If
    End Sub
End Class

''' <summary>
''' Shows a multi-line postal address in a text box, built either from separate values passed in or
''' from rows read through a stored database connection. The overload taking separate values does
''' the formatting. The customer-number overload, the recordset overload and the Location mode pass
''' their values on to it. The NameAndLoc and Names modes build their own text. SetConnection must
''' come before any overload that queries.
''' </summary>
Public Class ctlAddressFrame
    'VERS:SHARED
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBase.BackColor = Value
            ' Keeps the address text box the same colour as the control behind it.
            Me.txtAddress.BackColor = Value
        End Set
    End Property
    Public Enum eDisplayType
        Location
        NameAndLoc
        Names
    End Enum

    ''' <summary>
    ''' Used by every querying Fill overload; it stays Nothing until SetConnection is called.
    ''' </summary>
    Private m_objConn As SolveTia.DatabaseConnection = Nothing


    Private Sub ctlAddressFrame_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Takes the control itself out of the tab order.
        Me.TabStop = False
    End Sub

    Public Sub Clear()
        Me.txtAddress.Text = ""
    End Sub
    Public Sub SetConnection(ByVal objConnection As SolveTia.DatabaseConnection)
        m_objConn = objConnection
    End Sub
    'Add2 is included in all address combination strings
    Public Sub Fill(ByVal szFirstName As String, ByVal szLastName As String, ByVal szAddress1 As String, ByVal szAddress2 As String, ByVal szCity As String, ByVal szState As String, ByVal szZip As String, Optional ByVal AdditionalLine As String = "")
        Dim szAdd As String

        szAdd = ""

        ' Trimming the joined name drops the separating space when one part is blank, so "" and
        ' "Smith" gives "Smith".
        If szFirstName.Length > 0 Or szLastName.Length > 0 Then
            szAdd = szAdd & Trim(szFirstName.Trim & " " & szLastName.Trim) & vbCrLf

        End If

        ' Address1 is always written, untrimmed, so an empty value still produces a blank line.
        szAdd = szAdd & szAddress1 & vbCrLf

        If szAddress2.Trim <> "" Then
            szAdd = szAdd & szAddress2.Trim & vbCrLf
        End If

        ' City and state are separated by one space and state and zip by two, for example "Austin
        ' TX  78701". This line ends without a line break, so an additional line is prefixed with
        ' one.
        szAdd = szAdd & szCity.Trim & " " & szState.Trim & "  " & szZip.Trim
        If AdditionalLine.Length > 0 Then
            szAdd = szAdd & vbCrLf & AdditionalLine
        End If
        Me.txtAddress.Text = szAdd
    End Sub

    Public Sub Fill(ByVal szCustNo As String, ByVal IncludeName As Boolean)
        Dim rsT As New SolveTia.Recordset
        With rsT
            ' Doubling apostrophes keeps the customer number inside the SQL string literal. A
            ' forward-only, read-only cursor is enough because the one row is read once.
            .Open("SELECT [FirstName], [LastName], [Add1], [Add2], [City], [State], [Zip] FROM [Customer] WHERE [CustNo] = '" & Replace(szCustNo, "'", "''") & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            ' When no customer matches, the text box keeps its previous text.
            If Not .EOF Then
                If IncludeName Then
                    Call Fill(.Fields("FirstName").Value, .Fields("LastName").Value, .Fields("Add1").Value, .Fields("Add2").Value, .Fields("City").Value, .Fields("State").Value, .Fields("Zip").Value)
                Else
                    ' Empty names make the formatter skip the name line.
                    Call Fill("", "", .Fields("Add1").Value, .Fields("Add2").Value, .Fields("City").Value, .Fields("State").Value, .Fields("Zip").Value)
                End If
            End If
            .Close()
        End With
        rsT = Nothing
    End Sub

    Public Sub Fill(ByVal tbl As SolveTia.Recordset)
        With tbl
            ' The location name goes in as the last name with an empty first name, so it becomes
            ' the first line. The caller's recordset must already be on a row, and it is neither
            ' moved nor closed here.
            Call Fill("", .Fields("LocName").Value, .Fields("Add1").Value, .Fields("Add2").Value, .Fields("City").Value, .Fields("State").Value, .Fields("Zip").Value)
        End With
    End Sub

    Public Sub Fill(ByVal szCustNo As String, ByVal szLocNo As String, ByVal eDisplay As eDisplayType)
        Dim rsT As New SolveTia.Recordset
        Dim szCustName As String
        Select Case eDisplay
            Case eDisplayType.Location
                With rsT
                    .Open("SELECT [LocName], [Add1], [Add2], [City], [State], [Zip] FROM [Location] WHERE [CustNo] = '" & Replace(szCustNo, "'", "''") & "' AND [LocNo] = '" & Replace(szLocNo, "'", "''") & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    If Not .EOF Then
                        Call Fill("", .Fields("LocName").Value, .Fields("Add1").Value, .Fields("Add2").Value, .Fields("City").Value, .Fields("State").Value, .Fields("Zip").Value)
                    End If
                    .Close()
                End With
            Case eDisplayType.NameAndLoc
                szCustName = ""
                With rsT
                    .Open("SELECT Lastname, Firstname, LocName, Location.Add1, Location.Add2, Location.City, Location.State, Location.Zip FROM Customer INNER JOIN Location ON Customer.CustNo = Location.CustNo WHERE Customer.CustNo = '" & Replace(szCustNo, "'", "''") & "' and LocNo = '" & Replace(szLocNo, "'", "''") & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    If Not .EOF Then
                        Dim szTest As String
                        ' LTrim removes the leading space left when the first name is empty.
                        szTest = LTrim(.Fields("FirstName").Value & " " & .Fields("LastName").Value)
                        ' The person's name is shown only when it differs from the location name,
                        ' which avoids the same line twice.
                        If szTest <> .Fields("LocName").Value Then
                            szCustName = szTest & vbCrLf
                        End If
                        szCustName = szCustName & .Fields("LocName").Value & vbCrLf & .Fields("Add1").Value & vbCrLf
                        ' Unlike the value-based formatter, Add2 is not trimmed here, so a value
                        ' of only spaces still adds a line.
                        If Len(.Fields("Add2").Value) > 0 Then
                            szCustName = szCustName & .Fields("Add2").Value & vbCrLf
                        End If
                        ' This format puts two spaces between city and state.
                        szCustName = szCustName & .Fields("City").Value & "  " & .Fields("State").Value & "  " & .Fields("Zip").Value
                    End If
                    .Close()
                End With
                ' When no row matches, the text box is cleared here, while the Location mode
                ' leaves it unchanged.
                txtAddress.Text = szCustName
            Case eDisplayType.Names
                szCustName = ""
                With rsT
                    .Open("SELECT Lastname, Firstname, LocName, Location.Add1, Location.Add2, Location.City, Location.State, Location.Zip FROM Customer INNER JOIN Location ON Customer.CustNo = Location.CustNo WHERE Customer.CustNo = '" & Replace(szCustNo, "'", "''") & "' and LocNo = '" & Replace(szLocNo, "'", "''") & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    If Not .EOF Then
                        Dim szTest As String
                        szTest = LTrim(.Fields("FirstName").Value & " " & .Fields("LastName").Value)
                        If szTest <> .Fields("LocName").Value Then
                            szCustName = szTest & vbCrLf
                        End If
                        ' This mode shows only the name lines, without any address.
                        szCustName = szCustName & .Fields("LocName").Value
                    End If
                    .Close()
                End With
                txtAddress.Text = szCustName
        End Select
    End Sub

End Class

''' <summary>
''' Lets the user pick a QuickBooks account from a list. Before the form is shown, the caller must
''' pass the QuickBooks object through SetQBObject and set QBOpen, since Load reads both. If QBOpen
''' is false, Load shows that object's ErrorDescription and leaves the list empty. Otherwise, each
''' AccountRet record from AccountQuery fills 1-based name and parent arrays, with slot 0 unused. A
''' name without a colon is rebuilt by BuildFullName, which looks up each parent by name and
''' prepends it with a colon, adding at most four ancestors. For example, "Sub" whose parent "Top"
''' has no parent becomes "Top:Sub". OK requires a selection and exposes its text through Selected.
''' </summary>
Friend Class frmQBMatchAccount

    Private m_szSelected As String = ""
    Private m_szName() As String
    Private m_szParent() As String
    Private m_bQBOpen As Boolean
    Private m_objQB As Object = Nothing


    ReadOnly Property Selected() As String
        Get
            Selected = m_szSelected
        End Get
    End Property

    Property QBOpen() As Boolean
        Get
            QBOpen = m_bQBOpen
        End Get
        Set(ByVal Value As Boolean)
            m_bQBOpen = Value
        End Set
    End Property


    Public Sub SetQBObject(ByVal objQB As Object)
        m_objQB = objQB
    End Sub

    Private Sub frmQBMatchAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim xmlParser As IXMLTools = New XMLTools
        Dim lRecordCount As Long

        BeginWaitCursor()

        m_szSelected = ""

        If m_bQBOpen = False Then
            EndWaitCursor()
            ShowMessageBox("Could not connect to QuickBooks" & vbCrLf & vbCrLf & m_objQB.ErrorDescription, vbInformation, "OK")
            Exit Sub
        End If

        xmlParser.Doc = m_objQB.AccountQuery
        xmlParser.TagName = "AccountRet"

        ReDim m_szName(CInt(xmlParser.Records))
        ReDim m_szParent(CInt(xmlParser.Records))

        For lRecordCount = 1 To xmlParser.Records
            m_szName(lRecordCount) = xmlParser(lRecordCount, "FullName")
            m_szParent(lRecordCount) = xmlParser(lRecordCount, "ParentRef.FullName")
        Next


        For i = 1 To UBound(m_szName)
            If InStr(m_szName(i), ":") = 0 Then
                Me.lstAccounts.Items.Add(Me.BuildFullName(m_szName(i), m_szParent(i)))
            Else
                Me.lstAccounts.Items.Add(m_szName(i))
            End If
        Next

        EndWaitCursor()

    End Sub

    Private Function BuildFullName(ByVal FullName As String, ByVal ParentRef As String, Optional ByVal RecurCount As Integer = 0) As String
        Dim i As Integer


        BuildFullName = FullName

        If RecurCount > 3 Then Exit Function

        If Len(ParentRef) Then
            For i = 1 To UBound(m_szName)
                If m_szName(i) = ParentRef Then
                    BuildFullName = m_szName(i) & ":" & FullName
                    BuildFullName = BuildFullName(BuildFullName, m_szParent(i), RecurCount + 1)
                End If
            Next
        End If

    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If Len(Me.lstAccounts.SelectedItem) = 0 Then
            ShowMessageBox("You have not selected an account", vbCritical, "Error")
            Exit Sub
        End If

        m_szSelected = lstAccounts.Text

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
End Class

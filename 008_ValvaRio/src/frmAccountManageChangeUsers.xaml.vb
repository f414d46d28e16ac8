' Lets the operator pick which database users may log in as mobile users, and keeps the licensed
' mobile-user count in step with that choice. Create must be used to build the window: it sets the
' connection and password before it assigns LicenseInfo, because the LicenseInfo setter queries
' the database through m_Conn and binds the user list at once. Button1_Click counts the ticked
' users. When there are more than the licensed quantity, it confirms the increase and sends the
' new total to the license web service. It then replaces every mobile-login privilege row in one
' transaction.
Imports System.Collections.Generic

Partial Public Class frmAccountManageChangeUsers
    Inherits System.Windows.Window


    Public Class UserItemClass
        Public Property Name() As String
        Public Property Selected() As Boolean
    End Class


    Private m_LicenseInfo As MainWebService.LicenseInformation120059 = Nothing
    Protected m_Password As String
    Private m_Conn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' One entry per user, filled by the LicenseInfo setter; Button1_Click reads Selected from
    ''' these same objects, so this is the list whose ticks get saved.
    ''' </summary>
    Private m_Users As New List(Of UserItemClass)


#Region "Properties"


    Public Property LicenseInfo() As MainWebService.LicenseInformation120059
        Get
            Return m_LicenseInfo
        End Get
        Set(ByVal value As MainWebService.LicenseInformation120059)
            m_LicenseInfo = value

            Dim RS As New SolveTia.Recordset

            ' The privilege test sits in the ON clause rather than WHERE, so every user comes back
            ' once; Privilege is non-null only for users that already hold the mobile-login row.
            RS.Open("SELECT [Users].[User], [Privilege] FROM [Users] LEFT JOIN [UserLed] ON [Users].[User] = [UserLed].[User] AND [Privilege] = 'Login as a mobile user' ORDER BY [Users].[User]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            While RS.EOF = False
                Dim Item As UserItemClass

                Item = New UserItemClass
                Item.Name = CStr(RS.Fields("User").Value)
                ' A user with no matching UserLed row gets DBNull here and starts unticked.
                If RS.Fields("Privilege").Value IsNot DBNull.Value Then Item.Selected = True Else Item.Selected = False
                m_Users.Add(Item)

                RS.MoveNext()
            End While

            RS.Close()
            Employees.ItemsSource = m_Users
        End Set
    End Property


#End Region


#Region "Main Form Events"


    ''' <summary>
    ''' Assigning LicenseInfo last matters: its setter runs the user query through m_Conn, which
    ''' must already be set.
    ''' </summary>
    Public Shared Function Create(ByVal LicenseInfo As MainWebService.LicenseInformation120059, ByVal Conn As SolveTia.DatabaseConnection, ByVal Password As String) As frmAccountManageChangeUsers
        Dim RFrm As New frmAccountManageChangeUsers

        RFrm.m_Conn = Conn
        RFrm.m_Password = Password
        RFrm.LicenseInfo = LicenseInfo
        Return RFrm
    End Function


    Private Sub Window_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
    End Sub


#End Region


#Region "Button Events"


    Private Sub Button1_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Button1.Click
        Dim SaveCursor As System.Windows.Input.Cursor = Cursor
        ' Licensed quantity before this change; compared below against the number of ticked users.
        Dim CurNumber As String = m_LicenseInfo.ESC_Quantity
        Dim NewNumber As Integer = 0


        For Each UserItem As UserItemClass In m_Users
            If UserItem.Selected = True Then NewNumber += 1
        Next


        ' Example: 3 licensed and 5 ticked gives a prompt for 2 more; 5 ticked and 3 licensed with
        ' equal counts skips straight to saving.
        If NewNumber > CurNumber Then
            If MsgBox("This change will increase your mobile app users by " & (NewNumber - CurNumber).ToString() & ".  This will be added into your next scheduled monthly payment." & vbCrLf & vbCrLf & "Do you wish to continue?", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "Increase Mobile App Users") = MsgBoxResult.Cancel Then Exit Sub

            Cursor = System.Windows.Input.Cursors.Wait

            Try
                Dim vRet As String
                Dim MW As New MainWebService.MainWebService120059SoapClient()


                ' Sends the new total, not the difference.
                vRet = MW.UpdateLicenseMW("YOUR-APP-KEY", m_LicenseInfo.Email, m_Password, NewNumber)

                ' Any reply other than "Success" is shown as is, and the method leaves before
                ' touching the database.
                If vRet <> "Success" Then
                    Cursor = SaveCursor
                    MsgBox(vRet, MsgBoxStyle.Exclamation, "Error Updating Users")
                    Exit Sub
                End If

                ' Keeps the in-memory license current, so a later save compares against the raised
                ' quantity.
                m_LicenseInfo.ESC_Quantity = NewNumber
            Catch ex As Exception
                Cursor = SaveCursor
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                Exit Sub
            End Try

            Cursor = SaveCursor
        ElseIf NewNumber < CurNumber Then
            ' Only informs; the method falls through and still saves the smaller selection
            ' locally.
            MsgBox("To decrease the amount of Mobile Web users, please contact melleLor via phone or email.", MsgBoxStyle.OkOnly, "Increase Mobile App Users")
        End If

        Cursor = System.Windows.Input.Cursors.Wait

        ' Deleting every mobile-login row and re-inserting one per ticked user replaces the whole
        ' set: unticked users lose the privilege, and no user ends up with two rows.
        m_Conn.BeginTrans("", -1)
        m_Conn.Execute("DELETE FROM UserLed WHERE Privilege = 'Login as a mobile user'")
        For Each UserItem As UserItemClass In m_Users
            If UserItem.Selected = True Then
                ' User names pass through SQLStr before being embedded in the statement text.
                m_Conn.Execute("INSERT INTO [UserLed] ([User], [Privilege]) VALUES ('" & m_Conn.SQLStr(UserItem.Name) & "', 'Login as a mobile user')")
            End If
        Next
        m_Conn.CommitTrans()

        Cursor = SaveCursor
        DialogResult = True
        Close()


    End Sub


    ''' <summary>
    ''' Closes without setting DialogResult, so nothing is saved.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Button2.Click
        Close()
    End Sub


#End Region


End Class

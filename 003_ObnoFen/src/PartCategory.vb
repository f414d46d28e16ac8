''' <summary>
''' Keeps a connection, an add/modify flag and a category name, and opens frmPartCategory with them.
''' AddNew or Modify must be called before ShowDialog; a new instance defaults to modify mode with
''' an empty category and no connection. ShowDialog passes the stored mode to the form, shows it
''' modally, disposes it and returns whether it closed with OK.
''' </summary>
Public Class PartCategory
    Implements IPartCategory

    Private m_objConn As SolveTia.DatabaseConnection
    Private m_bAdding As Boolean
    Private m_szCategory As String

    Public Sub New()
        m_objConn = Nothing
        m_bAdding = False
        m_szCategory = ""
    End Sub

    ''' <summary>
    ''' Replaces only the connection and leaves the current mode and category as they are.
    ''' </summary>
    Public Sub SetConnectionObject(ByVal objConn As SolveTia.DatabaseConnection) Implements IPartCategory.SetConnectionObject
        m_objConn = objConn
    End Sub

    Public Sub AddNew(ByVal objConn As SolveTia.DatabaseConnection) Implements IPartCategory.AddNew
        m_objConn = objConn
        m_bAdding = True
    End Sub

    Public Sub Modify(ByVal objConn As SolveTia.DatabaseConnection, ByVal szCategory As String) Implements IPartCategory.Modify
        m_objConn = objConn
        ' Clearing the flag matters when this instance was put in add mode earlier, because
        ' otherwise ShowDialog would open the form for adding.
        m_bAdding = False
        m_szCategory = szCategory
    End Sub

    Public Function ShowDialog() As Boolean Implements IPartCategory.ShowDialog
        Dim frmTmp As frmPartCategory
        ShowDialog = False

        frmTmp = New frmPartCategory
        With frmTmp
            If m_bAdding Then
                .AddNew(m_objConn)
            Else
                .Modify(m_objConn, m_szCategory)
            End If

            ' Only an OK result returns True; Cancel or closing the window keeps the False set
            ' above.
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ShowDialog = True
            End If
            .Dispose()
        End With

        frmTmp = Nothing
    End Function
End Class

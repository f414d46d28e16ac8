''' <summary>
''' Replaces one state's rows in the ZipCodes table with the entries that ZipCodes reads. Import
''' deletes that state's rows and opens an updatable recordset over them. It then calls
''' GetZipCodesByState, which raises ReturnZipCode once for each matching entry, and the handler
''' appends a row and moves the optional progress form forward. SetConnection must be called before
''' Import.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ZipCodeImport

    Private WithEvents m_Zip As New ZipCodes
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_UpdateZips As New SolveTia.Recordset
    Private frmProgress As New frmProgress
    Private m_DisplayProgress As Boolean = True

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Property DisplayProgress() As Boolean
        Get
            Return m_DisplayProgress
        End Get
        Set(ByVal value As Boolean)
            m_DisplayProgress = value
        End Set
    End Property

    Public Sub Import(ByVal State As String)
        ' The state's rows are deleted first, so the recordset opened next starts empty and a
        ' second import does not add duplicate rows.
        m_Conn.Execute("DELETE FROM ZipCodes WHERE State = '" & SQLStr(State) & "'")
        m_UpdateZips.Open("SELECT * FROM [ZipCodes] WHERE State = '" & SQLStr(State) & "' ORDER BY Zip", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

        If m_DisplayProgress Then
            frmProgress.SetLabel("Importing state " & State & "...")
            frmProgress.Show()
            frmProgress.Refresh()
        End If

        ' This call is synchronous: every matching entry runs m_Zip_ReturnZipCode before it
        ' returns. That is why the recordset has to be open already.
        m_Zip.GetZipCodesByState(State.ToUpper)

        If Not m_UpdateZips.State = ADODB.ObjectStateEnum.adStateClosed Then
            m_UpdateZips.Close()
        End If

        If m_DisplayProgress Then
            frmProgress.Dispose()
        End If
    End Sub

    Private Sub m_Zip_ReturnZipCode(ByVal ZipCode As String, ByVal City As String, ByVal State As String, ByVal County As String, ByVal Length As Integer, ByVal Pos As Integer) Handles m_Zip.ReturnZipCode
        Try
            If m_DisplayProgress Then
                ' For example, Pos 950000 with Length 1900000 gives 50.
                frmProgress.Progress = CInt(Pos / Length * 100)
            End If

            Try
                m_UpdateZips.AddNew()
                ' Values are cut to 5, 25 and 3 characters, and County is not stored.
                m_UpdateZips.Fields("Zip").Value = Mid(ZipCode, 1, 5)
                m_UpdateZips.Fields("City").Value = Mid(City, 1, 25)
                m_UpdateZips.Fields("State").Value = Mid(State, 1, 3)
                m_UpdateZips.Update()
            Catch ex As Exception
                ' A failed AddNew or Update leaves the new row pending, and cancelling it lets the
                ' next AddNew start cleanly.
                If Not m_UpdateZips.EditMode = ADODB.EditModeEnum.adEditNone Then
                    m_UpdateZips.CancelUpdate()
                End If
            End Try

        Catch ex As Exception

        End Try
    End Sub
End Class

' Shows, for one part, the on-hand quantity in each warehouse in a grid, with an OK button that
' closes the dialog. A caller passes in a database connection and then assigns the part number,
' which runs the query and fills the grid.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class frmInvViewQuan
    Inherits System.Windows.Forms.Form

    Private m_objConn As SolveTia.DatabaseConnection = Nothing

    ''' <summary>
    ''' Must be called before Part is assigned, because the query opens on this connection.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_objConn = Conn
    End Sub

    Public WriteOnly Property Part() As String
        Set(ByVal Value As String)
            Dim Rst As SolveTia.Recordset = New SolveTia.Recordset
            With Rst
                ' Sums Quan minus QuanOut for each warehouse, counting only rows with Type 'I'.
                ' Single quotes in the part number are doubled so the string literal stays intact.
                .Open("SELECT Warehous.WH, Warehous.[Desc], SUM(Quan - QuanOut) AS InvQuan FROM Warehous LEFT JOIN InvenAct ON Warehous.WH = InvenAct.WH " & _
                    "WHERE [Part] = '" & Replace(Value, "'", "''") & "' and [Type] = 'I' GROUP BY Warehous.WH, Warehous.[Desc]", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                ' Keeps only the header row, so the results of an earlier assignment are cleared.
                fg.Rows.Count = 1

                While Not .EOF
                    Dim Warehous As String = .Fields.Item("WH").Value
                    Dim WHDesc As String = .Fields.Item("Desc").Value
                    Dim InvQuan As Double = 0
                    ' A null sum is shown as 0.
                    If Not IsDBNull(.Fields.Item("InvQuan").Value) Then InvQuan = .Fields.Item("InvQuan").Value

                    Dim NewRow As C1.Win.C1FlexGrid.Row = fg.Rows.Add
                    NewRow.Item("Warehouse") = Warehous & " " & WHDesc
                    NewRow.Item("Quantity") = InvQuan

                    .MoveNext()
                End While

                .Close()
            End With
            Rst = Nothing
        End Set
    End Property

    Private Sub frmInvViewQuan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Reports OK to the caller that opened the form with ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class

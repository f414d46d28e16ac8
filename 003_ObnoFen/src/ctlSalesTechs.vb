' Mirrors a SalesEmp object's technician list in a C1FlexGrid and writes each cell edit back into
' the matching item. Initialize rebuilds the grid from SalesEmpObject.Items, and fgTechs_AfterEdit
' copies an edited cell into the same item. Grid row r corresponds to Items(r - 1), because row 0
' holds the captions, so the grid and the list must stay in step. SalesEmpObject has to be
' assigned before Initialize, or no rows are shown. The order of s_Cols fixes both the column
' layout and the names the edit handler switches on.
Imports ADODB

''' <summary>
''' The technicians tab of the invoice: one row per technician credited (SalesEmp), with the share
''' of the invoice, hours and labour cost. Edits go straight into SalesEmpObject, which the invoice
''' saves with itself.
''' </summary>
Public Class ctlSalesTechs
    ''' <summary>
    ''' Column keys, indexed in step with s_Captions. From index 2 (Credit) onward the columns are
    ''' numeric, and the constructor gives them a two-decimal format.
    ''' </summary>
    Private Shared ReadOnly s_Cols As String() = {"Emp", "Name", "Credit", "RegHr", "OTHr", "LabAmt", "Overhead"}
    Private Shared ReadOnly s_Captions As String() = {"Technician", "Name", "Credit %", "Regular Hours", "Overtime Hours", "Labor", "Overhead"}

    Public Property LogonName As String = ""
    Public Property SalesEmpObject As SalesEmp

    Public Sub New()
        InitializeComponent()
        For i As Integer = 0 To s_Cols.Length - 1
            fgTechs.Cols(i).Name = s_Cols(i)
            ' Row 0 is the fixed header row, so the captions are written into it cell by cell.
            fgTechs(0, i) = s_Captions(i)
            If i >= 2 Then fgTechs.Cols(i).Format = "0.00"
        Next
        ' Name is looked up from the technician code after an edit, so it is never typed in.
        fgTechs.Cols("Name").AllowEditing = False
    End Sub

    ''' <summary>
    ''' Shows the technicians held by SalesEmpObject.
    ''' </summary>
    Public Sub Initialize()
        ' Cutting the grid to one row removes every data row but keeps the header, so a Nothing
        ' object leaves an empty grid.
        fgTechs.Rows.Count = 1
        If SalesEmpObject Is Nothing Then Return
        For Each emp As SalesEmp.SalesEmpItem In SalesEmpObject.Items
            ' Each item is appended at index Count, so the third item lands in row 3 and maps back
            ' to Items(2).
            Dim r As Integer = fgTechs.Rows.Count
            fgTechs.Rows.Count = r + 1
            fgTechs(r, "Emp") = emp.Emp
            fgTechs(r, "Name") = emp.EmployeeName
            fgTechs(r, "Credit") = emp.Credit
            fgTechs(r, "RegHr") = emp.RegularHours
            fgTechs(r, "OTHr") = emp.OvertimeHours
            fgTechs(r, "LabAmt") = emp.LaborAmount
            fgTechs(r, "Overhead") = emp.Overhead
        Next
    End Sub

    Private Sub fgTechs_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgTechs.AfterEdit
        ' Edits to the header row are ignored.
        If SalesEmpObject Is Nothing OrElse e.Row < 1 Then Return
        ' Pads the list with empty items when the edited row lies past its end. For example,
        ' editing row 3 while the list holds 1 item adds 2 items, so Items(e.Row - 1) exists.
        Do While SalesEmpObject.Items.Count < e.Row
            SalesEmpObject.Items.Add(New SalesEmp.SalesEmpItem)
        Loop
        Dim emp As SalesEmp.SalesEmpItem = SalesEmpObject.Items(e.Row - 1)
        Select Case fgTechs.Cols(e.Col).Name
            Case "Emp"
                ' Appending an empty string turns a Nothing cell into text. The name is then
                ' looked up and shown in the read-only Name column.
                emp.Emp = fgTechs(e.Row, "Emp") & ""
                emp.EmployeeName = SalesEmpObject.EmployeeName(emp.Emp)
                fgTechs(e.Row, "Name") = emp.EmployeeName
            ' Each numeric column updates only its own field of the item.
            Case "Credit" : emp.Credit = ObjectToDouble(fgTechs(e.Row, "Credit"))
            Case "RegHr" : emp.RegularHours = ObjectToDouble(fgTechs(e.Row, "RegHr"))
            Case "OTHr" : emp.OvertimeHours = ObjectToDouble(fgTechs(e.Row, "OTHr"))
            Case "LabAmt" : emp.LaborAmount = ObjectToDouble(fgTechs(e.Row, "LabAmt"))
            Case "Overhead" : emp.Overhead = ObjectToDouble(fgTechs(e.Row, "Overhead"))
        End Select
    End Sub
End Class

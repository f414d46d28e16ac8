' Lists the financial periods, newest first, in a grid and lets the user choose which one is
' stored as the open period in the properties object. SetConnection and SetProperties must be
' called before the form loads. Load queries through the connection and compares each period with
' the stored open period to preselect its row. OK writes the chosen PeriodID and saves it; with no
' row chosen, it keeps the dialog open and warns.
Option Strict Off
Option Explicit On
Friend Class frmLedgerOpenPeriod
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Properties As RENBEDORProperties
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Properties = Prop
    End Sub
    Private Sub frmLedgerOpenPeriod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rsPeriods As SolveTia.Recordset
        Dim Period As String
        Dim DateBegin As Date
        Dim DateEnd As Date
        Dim oRow As C1.Win.C1FlexGrid.Row
        Dim iCurrent As Integer
        'Hide Column
        fgPeriods.Cols("PeriodID").Visible = False
        rsPeriods = New SolveTia.Recordset()
        With rsPeriods
            .Open("SELECT PeriodID, DateBegin, DateEnd FROM FinPeriod ORDER BY PeriodID DESC", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' Leaves only the header row 0, so data rows start at index 1.
            fgPeriods.Rows.Count = 1
            iCurrent = 0
            Do While Not .EOF
                ' Characters 5 to 6 then 1 to 4 of the PeriodID are shown as month/year, so
                ' "202403" becomes "03/2024".
                Period = Mid(.Fields("PeriodID").Value, 5, 2) & "/" & Mid(.Fields("PeriodID").Value, 1, 4)
                DateBegin = .Fields("DateBegin").Value
                DateEnd = .Fields("DateEnd").Value
                oRow = fgPeriods.AddItem("")
                oRow("PeriodID") = .Fields("PeriodID").Value
                oRow("Period") = Period
                oRow("DateRange") = DateBegin.ToShortDateString & " - " & DateEnd.ToShortDateString
                If m_Properties.Value(RENBEDORPropertiesBase.eProperties.propOpenPeriod) = .Fields("PeriodID").Value Then
                    iCurrent = oRow.Index
                End If
                .MoveNext()
            Loop
            .Close()
        End With
        ' If no period matches the stored open period, iCurrent stays 0, the header row, so OK
        ' will ask for a selection.
        fgPeriods.Row = iCurrent
        fgPeriods.Col = 1
        fgPeriods.ShowCell(iCurrent, 1)

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If fgPeriods.Row > 0 Then
            ' The properties are loaded again before the single value is set and saved.
            m_Properties.Load()
            m_Properties.ValueStr(RENBEDORPropertiesBase.eProperties.propOpenPeriod) = fgPeriods.Rows(fgPeriods.Row).Item("PeriodID")
            m_Properties.Save()
        Else
            ' Resetting DialogResult keeps the modal dialog from closing so the user can still
            ' pick a row.
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            ShowMessageBox("You must select a period to open", MsgBoxStyle.Exclamation, "OK")
        End If
    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Select Open Period")
    End Sub

End Class

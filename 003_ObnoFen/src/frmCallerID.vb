''' <summary>
''' Keeps a grid with one row per phone line that shows the latest call on that line, and turns a
''' click on a call's action cell into the CallClicked event. CallReceived fills or reuses a row for
''' the line. The m_bInitializing flag starts True, so clicks are ignored until the first call
''' arrives and while each update runs. Closing only hides the form, so the same instance keeps
''' collecting calls.
''' </summary>
Friend Class frmCallerID

    Public Event CallClicked(ByVal szLine As String, ByVal szName As String, ByVal szPhoneNumber As String, ByVal szDate As String, ByVal szTime As String, ByVal szCustKey As String)

    Private m_bInitializing As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Dim cS As C1.Win.C1FlexGrid.CellStyle = gridPhoneCalls.Styles.Add("Hotlink")
        ' The Hotlink style makes the Action column look like an underlined blue link in a white
        ' cell with no border.
        With cS
            .BackColor = Color.White
            .ForeColor = Color.RoyalBlue
            .Font = New Font(gridPhoneCalls.Font.Name, gridPhoneCalls.Font.Size, FontStyle.Underline)
            .Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        End With

        gridPhoneCalls.Rows.DefaultSize = 21
        gridPhoneCalls.Cols("Action").Style = cS

        gridPhoneCalls.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        gridPhoneCalls.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        ' Selected cells use the same colours as normal cells, so a clicked cell shows no
        ' selection colour.
        gridPhoneCalls.Styles("Highlight").BackColor = Color.White
        gridPhoneCalls.Styles("Highlight").ForeColor = Color.Black
        gridPhoneCalls.Col = 0
    End Sub

    Public Sub CallReceived(ByVal szLine As String, ByVal szName As String, ByVal szPhoneNumber As String, ByVal szDate As String, ByVal szTime As String, ByVal szCustKey As String)
        m_bInitializing = True
        Dim iRow As Integer
        Dim rowCall As C1.Win.C1FlexGrid.Row = Nothing

        ' Row 0 is the header, so the search starts at 1. If several rows have the same line, the
        ' last one wins. Every row is reset to Normal so only the row updated below keeps the
        ' Frozen look.
        For iRow = 1 To gridPhoneCalls.Rows.Count - 1
            If gridPhoneCalls.Rows(iRow)("Line") = szLine Then
                rowCall = gridPhoneCalls.Rows(iRow)
            End If
            gridPhoneCalls.Rows(iRow).Style = gridPhoneCalls.Styles.Normal
        Next

        ' A line not yet in the grid gets a new row at the bottom, and the sort below moves it
        ' into place.
        If rowCall Is Nothing Then rowCall = gridPhoneCalls.Rows.Add()

        rowCall("Line") = szLine
        rowCall("Name") = szName
        rowCall("Phone") = szPhoneNumber
        rowCall("Date") = szDate
        rowCall("Time") = szTime
        rowCall("CustKey") = szCustKey
        ' A call with no phone number gets None, which the click handler ignores. A number with no
        ' customer key gets Add, and a number with a key gets Recall.
        If szPhoneNumber = "" Then
            rowCall("Action") = "None"
        Else
            If szCustKey = "" Then
                rowCall("Action") = "Add"
            Else
                rowCall("Action") = "Recall"
            End If
        End If
        rowCall.Style = gridPhoneCalls.Styles.Frozen

        ' Sorting by the Line column keeps rows in line order after a new row is added.
        gridPhoneCalls.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, gridPhoneCalls.Cols("Line").Index)
        m_bInitializing = False
    End Sub

    Private Sub gridPhoneCalls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridPhoneCalls.Click
        Try
            Dim rowCall As C1.Win.C1FlexGrid.Row

            ' A click is ignored during an update, on the header row, or on any column other than
            ' index 4.
            If m_bInitializing Or gridPhoneCalls.RowSel = 0 Or gridPhoneCalls.ColSel <> 4 Then
                Exit Sub
            End If

            rowCall = gridPhoneCalls.Rows(gridPhoneCalls.RowSel)

            gridPhoneCalls.Col = 0
            If rowCall("Action") = "None" Then
                Exit Sub
            End If

            ' Every value passed on comes from the clicked row, as CallReceived last stored it.
            RaiseEvent CallClicked(rowCall("Line"), rowCall("Name"), rowCall("Phone"), rowCall("Date"), rowCall("Time"), rowCall("CustKey"))
        Catch exc As Exception

        End Try
    End Sub

    Private Sub frmCallerID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmCallerID_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling the close and hiding instead keeps the instance and its rows alive, so
        ' CallReceived can keep updating it and the form can be shown again.
        e.Cancel = True
        Me.Hide()
    End Sub
End Class

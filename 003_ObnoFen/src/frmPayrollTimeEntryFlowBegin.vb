' Lets the user pick a date, moves it back to the start of the payroll week, and shows the last
' day of that week. CalcDates does this on load, after the picker closes and on validation; it
' keeps the end date in m_DateEnd and writes the adjusted start back into the picker.
' SetProperties has to be called before the form loads, because CalcDates reads the week-start
' setting from m_Prop.
Imports System.ComponentModel

Friend Class frmPayrollTimeEntryFlowBegin
    Dim m_Prop As RENBEDORProperties

    Dim m_DateEnd As Date

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop
    End Sub

    Private Sub dtpDate_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.AfterCloseUp
        Call CalcDates()
    End Sub
    Private Sub CalcDates()
        Dim Date_Renamed As Date

        If Not dtpDate.Value Is DBNull.Value And dtpDate.Value IsNot Nothing Then
            Date_Renamed = dtpDate.Value
            ' Steps back one day at a time until the weekday matches the configured week start, so
            ' a Thursday with a Monday week start moves back three days to Monday.
            Do Until Date_Renamed.DayOfWeek = m_Prop.Value(RENBEDORPropertiesBase.eProperties.propPayrollWeekStart)
                Date_Renamed = Date_Renamed.AddDays(-1)
            Loop
            ' The end is six days after the start, so a Monday start gives the following Sunday.
            m_DateEnd = Date_Renamed.AddDays(6)
            dtpDate.Value = Date_Renamed
            Me.tbEndDate.Text = m_DateEnd.ToShortDateString
        End If
    End Sub
    Private Sub dtpDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpDate.Validating
        Call CalcDates()
    End Sub
    Private Sub btnBegin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBegin.Click

        If dtpDate.Value Is DBNull.Value Or dtpDate.Value Is Nothing Then
            ShowMessageBox("You must provide a beginning date", MsgBoxStyle.Information, "OK")
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Post Time To Payroll")

    End Sub
    Public ReadOnly Property DateBegin() As Date
        Get
            ' Uses .Date to drop the time of day, which the picker keeps from the Now set at load.
            Return CDate(dtpDate.Value).Date
        End Get
    End Property
    Public ReadOnly Property DateEnd() As Date
        Get
            Return m_DateEnd.Date
        End Get
    End Property
    Private Sub frmPayrollTimeEntryFlowBegin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Starts the picker on the current date, so the form opens on the week that contains
        ' today.
        dtpDate.Value = Now
        Call CalcDates()
    End Sub
End Class

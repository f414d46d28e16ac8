''' <summary>
''' Prints checks and payroll forms on their form designs (IDesignPrintForms). A check is a journal
''' entry: its first line is the bank line (the check's amount, negative), the other lines are
''' what it pays and fill the form's Body; the payee and address come from the bank line's
''' document address and the check number from its document number. A batch is started with
''' CheckPrintBatchInit, filled with CheckPrintBatchAdd and sent to the printer with
''' CheckPrintBatchPrint, which raises CheckPrinted for each check once they printed.
''' Payroll forms fill each field from the employee's or the employer's property of the
''' field's name (spaces left out).
''' </summary>
Public Class DesignPrintForms
    Implements IDesignPrintForms

    ''' <summary>
    ''' This is raised once per journal, in batch order, and only after the whole batch has printed.
    ''' A failed print raises none.
    ''' </summary>
    Public Event CheckPrinted(ByRef Journal As IJournalEntry) Implements IDesignPrintForms.CheckPrinted
    ''' <summary>
    ''' PrintCheck raises this when a check has more paying lines than the Body field's height
    ''' holds. The lines that do not fit are not drawn.
    ''' </summary>
    Public Event BodyOverflow(ByRef Journal As IJournalEntry) Implements IDesignPrintForms.BodyOverflow

    Private m_objConn As SolveTia.DatabaseConnection
    Private m_objProperties As ESCProperties
    ''' <summary>
    ''' Holds the reason for the last failed print. Each print call resets it to empty at the start.
    ''' </summary>
    Private m_szError As String = ""
    ''' <summary>
    ''' Checks waiting to print, each one a journal paired with its form design, kept in the order
    ''' they were added.
    ''' </summary>
    Private m_Batch As New List(Of KeyValuePair(Of IJournalEntry, clsDesignInvoice))

    Public Sub SetConnectionObject(ByVal ConnObj As SolveTia.DatabaseConnection) Implements IDesignPrintForms.SetConnectionObject
        m_objConn = ConnObj
    End Sub

    Public Sub SetPropertiesObject(ByVal PropObj As ESCProperties) Implements IDesignPrintForms.SetPropertiesObject
        m_objProperties = PropObj
    End Sub

    Public Function ErrorDescription() As String Implements IDesignPrintForms.ErrorDescription
        Return m_szError
    End Function

    Public Sub Dispose() Implements IDesignPrintForms.Dispose
        m_Batch.Clear()
    End Sub

    Public Sub CheckPrintBatchInit() Implements IDesignPrintForms.CheckPrintBatchInit
        m_Batch.Clear()
    End Sub

    Public Sub CheckPrintBatchAdd(ByRef Journal As IJournalEntry, ByRef FormObject As clsDesignInvoice) Implements IDesignPrintForms.CheckPrintBatchAdd
        m_Batch.Add(New KeyValuePair(Of IJournalEntry, clsDesignInvoice)(Journal, FormObject))
    End Sub

    ''' <summary>
    ''' This replaces any pending batch with this single check, so checks added earlier are dropped.
    ''' </summary>
    Public Function CheckPrintSingle(ByRef Journal As IJournalEntry, ByRef FormObject As clsDesignInvoice, ByVal Device As String) As Boolean Implements IDesignPrintForms.CheckPrintSingle
        CheckPrintBatchInit()
        CheckPrintBatchAdd(Journal, FormObject)
        Return CheckPrintBatchPrint(Device)
    End Function

    ''' <summary>Prints every check of the batch, one page each; CheckPrinted follows for each.</summary>
    Public Function CheckPrintBatchPrint(ByVal Device As String) As Boolean Implements IDesignPrintForms.CheckPrintBatchPrint
        m_szError = ""
        Try
            Dim objPage As New DocumentPageBuild
            ' The device name "Default" is passed to SelectPrinter as an empty printer name.
            If Not objPage.SelectPrinter(If(Device = "Default", "", Device), 1, False) Then
                m_szError = "The printer " & Device & " could not be selected."
                Return False
            End If
            ' Forms are drawn in pixels on the shared measurement graphics. Its unit is switched
            ' for the loop and put back afterwards.
            Dim g As Drawing.Graphics = C1.C1Preview.C1PrintDocument.MeasurementGraphics
            Dim nOldUnit As Drawing.GraphicsUnit = g.PageUnit
            g.PageUnit = Drawing.GraphicsUnit.Pixel
            For Each item As KeyValuePair(Of IJournalEntry, clsDesignInvoice) In m_Batch
                PrintCheck(objPage, g, item.Key, item.Value)
            Next
            g.PageUnit = nOldUnit
            ' The loop only builds pages. The whole batch goes to the printer here as one
            ' document, so a failure here prints none of it.
            If Not objPage.PrintDocument() Then
                m_szError = objPage.ErrorDescription
                Return False
            End If
        Catch ex As Exception
            m_szError = ex.Message
            Return False
        End Try
        ' This runs outside the Try, so CheckPrinted fires only after PrintDocument succeeded. An
        ' exception from an event handler is not turned into a False return.
        For Each item As KeyValuePair(Of IJournalEntry, clsDesignInvoice) In m_Batch
            Dim objJournal As IJournalEntry = item.Key
            RaiseEvent CheckPrinted(objJournal)
        Next
        Return True
    End Function

    Private Sub PrintCheck(ByVal objPage As IDocumentPageBuild, ByVal g As Drawing.Graphics, ByVal Journal As IJournalEntry, ByVal Form As clsDesignInvoice)
        Dim dblAmount As Double = -Val(Journal(IJournalEntry.JournalFieldsEnum.eAmount, 0))
        Dim szAddress As String = Journal(IJournalEntry.JournalFieldsEnum.eDocAddress, 0)
        ' The payee is the first line of the document address, split on CRLF or LF. An address
        ' without a line break is used whole.
        Dim szPayTo As String = szAddress.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)(0)
        Dim szCheckNo As String = Journal(IJournalEntry.JournalFieldsEnum.eDocNum, 0)
        Dim szMemo As String = Journal(IJournalEntry.JournalFieldsEnum.eMemo, 0)
        ' When the bank line has no memo, the header's transaction description is used instead.
        If szMemo.Length = 0 Then szMemo = Journal.HeaderTransDesc
        Dim sbBody As New System.Text.StringBuilder
        For iLine As Integer = 1 To Journal.LineCount - 1
            sbBody.AppendLine(Journal(IJournalEntry.JournalFieldsEnum.eNameOfAccount, iLine) & "  " & Journal(IJournalEntry.JournalFieldsEnum.eMemo, iLine) & "  " & Format(Val(Journal(IJournalEntry.JournalFieldsEnum.eAmount, iLine)), "#,##0.00"))
        Next

        For i As Integer = 0 To Form.ItemCount - 1
            Form.Selected = i
            ' A field whose name ends in " Duplicate" is filled like its base field, so "Amount
            ' Duplicate" gets the same text as "Amount". Fields with other names keep their design
            ' text.
            Select Case Form.FieldName.Replace(" Duplicate", "")
                Case "Pay To", "Pay To Stub" : Form.Text = szPayTo
                Case "Address" : Form.Text = szAddress
                Case "Memo" : Form.Text = szMemo
                Case "Check Number", "Check Number Stub" : Form.Text = szCheckNo
                Case "Date" : Form.Text = Journal.HeaderTransDate.ToShortDateString
                ' The two asterisks in the format are printed literally before the number, so
                ' 1234.5 gives **1,234.50.
                Case "Amount" : Form.Text = Format(dblAmount, "**#,##0.00")
                Case "Verbose Amount" : Form.Text = StringFormatVB.VerboseCurrencyValue(dblAmount)
                Case "Account" : Form.Text = Journal(IJournalEntry.JournalFieldsEnum.eNameOfAccount, 0)
                Case "Body" : Form.Text = sbBody.ToString
            End Select
        Next
        ' The form is drawn first, with Body holding the joined text. The column rows below are
        ' then added to the same page.
        Form.Draw(objPage, g, False, False, "")

        ' The lines the check pays, one a row in the body's columns.
        Dim nBody As Integer = Form.FieldByName("Body")
        ' A design without a Body field (index below 0) gets no column rows.
        If nBody >= 0 Then
            Form.Selected = nBody
            ' Rows start 10 units below the body's top and must end within its height. With top
            ' 100, height 60 and line height 15, rows go at 110, 125 and 140. A fourth row would
            ' end at 170, past 160, so it raises BodyOverflow instead.
            Dim y As Integer = Form.y + 10
            Dim yBottom As Integer = Form.y + Form.Height
            Dim nLineHeight As Integer = Form.LineHeight("Body", g)
            For iLine As Integer = 1 To Journal.LineCount - 1
                If y + nLineHeight > yBottom Then
                    RaiseEvent BodyOverflow(Journal)
                    Exit For
                End If
                BodyText(objPage, g, Form, "Account", Journal(IJournalEntry.JournalFieldsEnum.eNameOfAccount, iLine), y)
                BodyText(objPage, g, Form, "Memo", Journal(IJournalEntry.JournalFieldsEnum.eMemo, iLine), y)
                BodyText(objPage, g, Form, "Amount", Format(Val(Journal(IJournalEntry.JournalFieldsEnum.eAmount, iLine)), "#,##0.00"), y)
                BodyText(objPage, g, Form, "Dept", Journal(IJournalEntry.JournalFieldsEnum.eNameOfDept, iLine), y)
                BodyText(objPage, g, Form, "Job", Journal(IJournalEntry.JournalFieldsEnum.eNameOfJob, iLine), y)
                BodyText(objPage, g, Form, "Job Class", Journal(IJournalEntry.JournalFieldsEnum.eNameOfJobClass, iLine), y)
                BodyText(objPage, g, Form, "Units", Journal(IJournalEntry.JournalFieldsEnum.eUnits, iLine), y)
                y += nLineHeight
            Next
        End If
        ' Each check ends its own page, so the next check in the batch starts on a fresh one.
        objPage.NewPage()
    End Sub

    Private Sub BodyText(ByVal objPage As IDocumentPageBuild, ByVal g As Drawing.Graphics, ByVal Form As clsDesignInvoice, ByVal Column As String, ByVal Text As String, ByVal y As Integer)
        Dim col As Short = Form.ColumnByName("Body", Column)
        ' A column the design lacks or hides is skipped. A design can therefore show any subset of
        ' Account, Memo, Amount, Dept, Job, Job Class and Units.
        If col < 0 OrElse Not Form.ColumnVisible("Body", col) Then Return
        ' Amount and Units are right-aligned, and every other column is left-aligned.
        Dim eAlign As DesignInvAlign = If(Column = "Amount" Or Column = "Units", DesignInvAlign.DesignInvAlignRight, DesignInvAlign.DesignInvAlignLeft)
        ' The text is given the column's width less 3 units.
        Form.OutputText(objPage, g, eAlign, Form.ColumnX("Body", col), y, Form.ColumnWidth("Body", col) - 3, Form.FontName, Form.FontSize, Form.FontBold, Form.FontItalic, Form.FontUnderline, Form.FontColor, Text, 0, 0)
    End Sub

    ''' <summary>Prints each item's form filled from its employee and employer, one page each.</summary>
    Public Function PayrollFormBatchPrint(ByVal BatchItems As List(Of SolveTia.Models.PayrollForm.BatchPrintItem), ByVal Device As String) As Boolean Implements IDesignPrintForms.PayrollFormBatchPrint
        m_szError = ""
        Try
            Dim objPage As New DocumentPageBuild
            If Not objPage.SelectPrinter(If(Device = "Default", "", Device), 1, False) Then
                m_szError = "The printer " & Device & " could not be selected."
                Return False
            End If
            Dim g As Drawing.Graphics = C1.C1Preview.C1PrintDocument.MeasurementGraphics
            Dim nOldUnit As Drawing.GraphicsUnit = g.PageUnit
            g.PageUnit = Drawing.GraphicsUnit.Pixel
            For Each item As SolveTia.Models.PayrollForm.BatchPrintItem In BatchItems
                ' item.Form must be a clsDesignInvoice. Any other type throws, and the whole batch
                ' fails through the Catch.
                Dim Form As clsDesignInvoice = CType(item.Form, clsDesignInvoice)
                For i As Integer = 0 To Form.ItemCount - 1
                    Form.Selected = i
                    Dim szValue As String = Nothing
                    ' The employee's property is used first. The employer is asked only when the
                    ' employee has no property of that name. A field matching neither keeps its
                    ' design text.
                    If PropertyText(item.EmployeeObject, Form.FieldName, szValue) OrElse PropertyText(item.EmployerObject, Form.FieldName, szValue) Then Form.Text = szValue
                Next
                Form.Draw(objPage, g, False, False, "")
                objPage.NewPage()
            Next
            g.PageUnit = nOldUnit
            ' An empty batch returns True without sending any document to the printer.
            If BatchItems.Count > 0 AndAlso Not objPage.PrintDocument() Then
                m_szError = objPage.ErrorDescription
                Return False
            End If
            Return True
        Catch ex As Exception
            m_szError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>The value of Obj's property named like the field (spaces left out), as printed.</summary>
    Private Function PropertyText(ByVal Obj As Object, ByVal FieldName As String, ByRef Value As String) As Boolean
        If Obj Is Nothing Then Return False
        ' The property name is the field name with its spaces removed, matched in any case. For
        ' example, "Pay Rate" finds PayRate or payrate.
        Dim pi As Reflection.PropertyInfo = Obj.GetType().GetProperty(FieldName.Replace(" ", ""), Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
        ' Indexed properties are not matched, since they cannot be read without arguments.
        If pi Is Nothing OrElse pi.GetIndexParameters().Length > 0 Then Return False
        Dim v As Object = pi.GetValue(Obj, Nothing)
        ' Decimal and Double values print with thousands separators and two decimals, so 1234.5
        ' prints as 1,234.50. Dates print as short dates, Nothing prints as empty, and anything
        ' else uses ToString.
        If TypeOf v Is Decimal OrElse TypeOf v Is Double Then
            Value = Format(v, "#,##0.00")
        ElseIf TypeOf v Is Date Then
            Value = CDate(v).ToShortDateString
        Else
            Value = If(v Is Nothing, "", v.ToString)
        End If
        Return True
    End Function

End Class

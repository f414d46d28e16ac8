Imports SolveTia

''' <summary>
''' Adds or edits one sales tax code and its six tax lines (name, account, description, rate,
''' vendor, and which sale kinds it taxes) through the TaxCode record. Call SetConnection,
''' SetProperties and AddNew or Modify before showing it; OK saves and closes with DialogResult.OK,
''' Record then holds the code saved.
''' </summary>
Public Class frmTaxCodes

    ''' <summary>
    ''' These are the grid's column indexes; column 0 holds the line number.
    ''' </summary>
    Private Const COL_NAME As Integer = 1
    Private Const COL_ACCOUNT As Integer = 2
    Private Const COL_DESC As Integer = 3
    Private Const COL_RATE As Integer = 4
    Private Const COL_VENDOR As Integer = 5
    Private Const COL_LABOR As Integer = 6
    Private Const COL_MATERIAL As Integer = 7
    Private Const COL_OTHER As Integer = 8
    Private Const COL_SERVAGR As Integer = 9

    Private m_objConn As DatabaseConnection
    Private m_objProperties As ESCProperties
    Private m_TaxCode As New TaxCode
    ''' <summary>
    ''' The code as loaded, or "" for a new one; it is passed to SaveSafe.
    ''' </summary>
    Private m_szOldCode As String = ""
    Private m_szRecord As String = ""

    Public Sub New()
        InitializeComponent()
        With fg
            ' Ten columns are the number column plus nine data columns; seven rows are the header
            ' plus six tax lines.
            .Cols.Count = 10
            .Rows.Count = 7
            .Cols(COL_NAME).Caption = "Name"
            .Cols(COL_ACCOUNT).Caption = "Account"
            .Cols(COL_DESC).Caption = "Description"
            .Cols(COL_RATE).Caption = "Rate %"
            .Cols(COL_RATE).DataType = GetType(Double)
            .Cols(COL_VENDOR).Caption = "Vendor"
            .Cols(COL_LABOR).Caption = "Labor"
            .Cols(COL_MATERIAL).Caption = "Material"
            .Cols(COL_OTHER).Caption = "Other"
            .Cols(COL_SERVAGR).Caption = "Agreements"
            ' Labor, Material, Other and Agreements are Boolean, so they show as check boxes.
            For c As Integer = COL_LABOR To COL_SERVAGR
                .Cols(c).DataType = GetType(Boolean)
                .Cols(c).Width = 60
            Next
            ' Each line gets its number in column 0 and blank values, with a rate of 0 and all
            ' kinds unticked.
            For r As Integer = 1 To 6
                .Item(r, 0) = r
                FillGridRow(r, "", "", 0, "", False, False, False, False)
            Next
        End With
    End Sub

    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_objConn = Conn
        m_TaxCode.SetConnection(Conn)
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_objProperties = Prop
    End Sub

    ''' <summary>The code saved by OK ("" until then).</summary>
    Public ReadOnly Property Record() As String
        Get
            Return m_szRecord
        End Get
    End Property

    ''' <summary>
    ''' Code and description come from the caller, Sales is ticked by default, and the grid keeps
    ''' the blank lines from the constructor.
    ''' </summary>
    Public Sub AddNew(ByVal TaxCode As String, ByVal Desc As String)
        Me.Text = "Add New Tax Code"
        m_szOldCode = ""
        txtCode.Text = TaxCode
        txtDescription.Text = Desc
        chkSales.Checked = True
    End Sub

    Public Sub Modify(ByVal TaxCode As String)
        m_szOldCode = TaxCode
        Me.Text = "Edit " & TaxCode
        ' On failure the message is shown, but the title and m_szOldCode are already set and the
        ' form stays empty.
        If Not m_TaxCode.Load(TaxCode) Then
            ShowMessageBox("The tax code " & TaxCode & " could not be found.", MsgBoxStyle.Critical, "Error")
            Return
        End If
        With m_TaxCode
            txtCode.Text = .Code
            txtDescription.Text = .Description
            txtCostAcct.Text = .CostAccount
            chkSales.Checked = .SalesTax
            chkPiggy.Checked = .PiggyBacked
            ' Rows past Items.Count keep the blank values set in the constructor.
            For i As Integer = 0 To .Items.Count - 1
                With .Items(i)
                    ' FillGridRow takes the account before the name. Description is set separately
                    ' because FillGridRow has no description parameter.
                    FillGridRow(i + 1, .Account, .Name, .Rate, .Vendor, .Labor, .Material, .Other, .Agreement)
                    fg(i + 1, COL_DESC) = .Description
                End With
            Next
        End With
    End Sub

    Public Sub FillGridRow(ByVal iRow As Integer, ByVal szAccount As String, ByVal szName As String, ByVal dblRate As Double, ByVal szVendor As String, ByVal bLabor As Boolean, ByVal bMaterial As Boolean, ByVal bOther As Boolean, ByVal bServAgr As Boolean)
        fg(iRow, COL_NAME) = szName
        fg(iRow, COL_ACCOUNT) = szAccount
        fg(iRow, COL_RATE) = dblRate
        fg(iRow, COL_VENDOR) = szVendor
        fg(iRow, COL_LABOR) = bLabor
        fg(iRow, COL_MATERIAL) = bMaterial
        fg(iRow, COL_OTHER) = bOther
        fg(iRow, COL_SERVAGR) = bServAgr
    End Sub

    Private Function CellText(ByVal iRow As Integer, ByVal iCol As Integer) As String
        ' An empty cell (Nothing) gives "", and any other value is converted to text and trimmed.
        Return Trim(CStr(IIf(fg(iRow, iCol) Is Nothing, "", fg(iRow, iCol))))
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Commits any cell still being edited, so its value is read below.
        fg.FinishEditing()
        If txtCode.Text.Trim.Length = 0 Then
            ShowMessageBox("You must provide a name for the tax code.", MsgBoxStyle.Critical, "Error")
            txtCode.Focus()
            Return
        End If

        With m_TaxCode
            .Code = txtCode.Text.Trim
            .Description = txtDescription.Text.Trim
            .CostAccount = txtCostAcct.Text.Trim
            .SalesTax = chkSales.Checked
            .PiggyBacked = chkPiggy.Checked
            ' The old lines are removed before all six rows are added, so a saved code always has
            ' six lines, blank ones included.
            .Clear()
            For r As Integer = 1 To 6
                Dim line As New TaxItemLine
                line.Name = CellText(r, COL_NAME)
                line.Account = CellText(r, COL_ACCOUNT)
                line.Description = CellText(r, COL_DESC)
                ' Val reads the leading number of the text, so "8.5" gives 8.5 and "" gives 0. The
                ' result is stored as a Single.
                line.Rate = CSng(Val(CellText(r, COL_RATE)))
                line.Vendor = CellText(r, COL_VENDOR)
                ' An unset check cell counts as False.
                line.Labor = CBool(IIf(fg(r, COL_LABOR) Is Nothing, False, fg(r, COL_LABOR)))
                line.Material = CBool(IIf(fg(r, COL_MATERIAL) Is Nothing, False, fg(r, COL_MATERIAL)))
                line.Other = CBool(IIf(fg(r, COL_OTHER) Is Nothing, False, fg(r, COL_OTHER)))
                line.Agreement = CBool(IIf(fg(r, COL_SERVAGR) Is Nothing, False, fg(r, COL_SERVAGR)))
                .Add(line)
            Next
            ' Passes "" for a new code, or the code as loaded when editing.
            If Not .SaveSafe(m_szOldCode) Then
                ShowMessageBox("Error saving tax code: " & .ErrorMessage, MsgBoxStyle.Critical, "Error")
                Return
            End If
        End With

        ' Set only after a successful save, so Record stays "" on cancel.
        m_szRecord = m_TaxCode.Code
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Enter Tax Codes")
    End Sub

End Class

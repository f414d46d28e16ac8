Option Strict Off
Option Explicit On

''' <summary>
''' Before item labels print: the label stock (a LabelCFG layout), how many labels are left on a
''' started first sheet, and barcode or QR style.
''' </summary>
Public Class frmLabelsPrintSelect

    Private m_Prop As ESCProperties

    ''' <summary>The dialog with the company's label layouts listed and the style last used chosen.</summary>
    Public Shared Function Create(ByVal Prop As ESCProperties, ByVal BarcodeDefault As Boolean) As frmLabelsPrintSelect
        Dim frm As New frmLabelsPrintSelect
        frm.m_Prop = Prop
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT [Name], [Across], [Down] FROM [LabelCFG] ORDER BY [Name]", Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Do While Not rs.EOF
            frm.cbLabel.Items.Add(rs.Fields("Name").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        If frm.cbLabel.Items.Count > 0 Then frm.cbLabel.SelectedIndex = 0
        frm.optBarcode.Checked = BarcodeDefault
        frm.optQR.Checked = Not BarcodeDefault
        Return frm
    End Function

    Public ReadOnly Property LabelName() As String
        Get
            Return CStr(cbLabel.SelectedItem)
        End Get
    End Property

    Public ReadOnly Property FirstSheet() As Integer
        Get
            Return CInt(numFirst.Value)
        End Get
    End Property

    Public ReadOnly Property BarcodeDefault() As Boolean
        Get
            Return optBarcode.Checked
        End Get
    End Property

    ''' <summary>A new layout shows a full sheet as left on the first sheet.</summary>
    Private Sub cbLabel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLabel.SelectedIndexChanged
        numFirst.Value = Math.Min(numFirst.Maximum, CDec(ScalarParams(m_Prop.ConnectionObject, 0, "SELECT [Across] * [Down] FROM [LabelCFG] WHERE [Name] = ?", LabelName)))
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If cbLabel.SelectedIndex < 0 Then
            ShowMessageBox("Please choose a label layout.  Layouts are set up under label configuration.", MsgBoxStyle.Exclamation, "Print Labels")
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

' Shows column names in a checked list so the user can switch each column's visibility, then
' exposes the chosen states by position. AddColumn sets each entry's starting check, and OK copies
' the check states into m_bVisible, which IsVisible reads. Results therefore exist only after
' ShowForm returns True.
Option Strict Off
Option Explicit On
Friend Class frmDesignInvColVis
	Implements IDesignInvColVis

    Dim m_bVisible() As Boolean

    Private Sub frmDesignInvColVis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim x As Integer

        ' This allocates Count + 1 slots, and only a fully Checked state counts as visible, so an
        ' Indeterminate item gives False.
        ReDim m_bVisible(lstColumns.Items.Count)
        For x = 0 To lstColumns.Items.Count - 1
            m_bVisible(x) = IIf(lstColumns.GetItemCheckState(x) = CheckState.Checked, True, False)
        Next x
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()


    End Sub

    Public Sub AddColumn(ByVal FieldName As String, ByVal Visible As Boolean) Implements IDesignInvColVis.AddColumn

        lstColumns.Items.Add(FieldName)
        lstColumns.SetItemCheckState(lstColumns.Items.Count - 1, IIf(Visible, CheckState.Checked, CheckState.Unchecked))

    End Sub


    ''' <summary>
    ''' count is the zero-based position in the order the columns were added.
    ''' </summary>
    Public Function IsVisible(ByVal count As Integer) As Boolean Implements IDesignInvColVis.IsVisible

        IsVisible = m_bVisible(count)

    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()


    End Sub


    Public Function ShowForm() As Boolean Implements IDesignInvColVis.ShowForm

        If Me.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ShowForm = True
        Else
            ShowForm = False
        End If

    End Function

End Class

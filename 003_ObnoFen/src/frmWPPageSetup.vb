''' <summary>Sets the document's paper, orientation and margins (inches on the form, twips in the document).</summary>
Public Class frmWPPageSetup

    ''' <summary>
    ''' Indexed by cboPaper.SelectedIndex, so this order must match the items added in New.
    ''' </summary>
    Private ReadOnly m_Kinds() As System.Drawing.Printing.PaperKind = {System.Drawing.Printing.PaperKind.Letter, System.Drawing.Printing.PaperKind.Legal, System.Drawing.Printing.PaperKind.A4}
    Private m_W3D As New W3DFile

    Public Sub New()
        InitializeComponent()
        cboPaper.Items.AddRange(New Object() {"Letter (8.5 x 11 in)", "Legal (8.5 x 14 in)", "A4 (210 x 297 mm)"})
    End Sub

    Public Sub SetTXControl(ByVal TX As Object)
        m_W3D.TextControl = TX
        Dim size As System.Drawing.Printing.PaperSize = m_W3D.GetPaperSize(False)
        chkLandscape.Checked = CType(TX, TXTextControl.TextControl).PageSize.Width > CType(TX, TXTextControl.TextControl).PageSize.Height
        ' PaperSize is in hundredths of an inch. Legal (850 x 1400) reaches 1390 and gives 1, A4
        ' (827 x 1169) is under 840 and gives 2, and Letter (850 x 1100) gives 0.
        cboPaper.SelectedIndex = IIf(Math.Max(size.Width, size.Height) >= 1390, 1, IIf(Math.Min(size.Width, size.Height) < 840, 2, 0))
        With CType(TX, TXTextControl.TextControl).PageMargins
            ' There are 1440 twips to the inch, so a margin of 1080 twips shows as 0.75.
            nudTop.Value = CDec(.Top / 1440)
            nudBottom.Value = CDec(.Bottom / 1440)
            nudLeft.Value = CDec(.Left / 1440)
            nudRight.Value = CDec(.Right / 1440)
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' SetTXControl must have run first, so that a paper is selected and the control is set.
        m_W3D.SetPaperSize(m_Kinds(cboPaper.SelectedIndex), chkLandscape.Checked)
        m_W3D.SetMargins(CInt(nudTop.Value * 1440), CInt(nudBottom.Value * 1440), CInt(nudLeft.Value * 1440), CInt(nudRight.Value * 1440), 0, 0, 0, 0)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class

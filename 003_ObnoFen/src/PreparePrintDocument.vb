''' <summary>
''' Lays the pages of a word-processor document out in a preview document: the text control prints
''' its pages, and each page becomes one page of the C1PrintDocument.
''' </summary>
Public Class PreparePrintDocument

    Private m_TX As TXTextControl.TextControl
    Private m_bWait As Boolean = True

    Public Sub SetTXObject(ByVal TX As TXTextControl.TextControl)
        m_TX = TX
    End Sub

    ''' <summary>The pages are laid out before ProcessTX returns either way; kept for its callers.</summary>
    Public Property WaitUntilFinished() As Boolean
        Get
            Return m_bWait
        End Get
        Set(ByVal value As Boolean)
            m_bWait = value
        End Set
    End Property

    Public Sub ProcessTX(ByVal Doc As C1.C1Preview.C1PrintDocument)
        Dim pd As New System.Drawing.Printing.PrintDocument
        Dim pc As New System.Drawing.Printing.PreviewPrintController
        pd.PrintController = pc
        m_TX.Print(pd)
        Doc.Clear()
        For Each page As System.Drawing.Printing.PreviewPageInfo In pc.GetPreviewPageInfo()
            Dim rg As New C1.C1Preview.RenderGraphics
            rg.BreakAfter = C1.C1Preview.BreakEnum.Page
            Doc.Body.Children.Add(rg)
            rg.Graphics.DrawImage(page.Image, 0, 0, rg.Graphics.VisibleClipBounds.Width, rg.Graphics.VisibleClipBounds.Height)
        Next
        Doc.Reflow()
    End Sub

End Class

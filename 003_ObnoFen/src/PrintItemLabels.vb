' Collects item codes, descriptions and amounts, then lays them out on a sheet of labels and sends
' them to print. The caller sets the connection and properties, adds items with AddItem, then
' calls PrintLabels. PrintLabels asks the user for the label stock, the layout and the starting
' position, reads that label's geometry from the LabelCFG table, and drives a PrintLabels builder
' label by label. The barcode-or-QR choice is saved back to the local properties, so the next
' dialog opens with it.
Imports SolveTia.ESCBase
Imports SolveTia.ESCBase.ESCBase

Public Class PrintItemLabels
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As ESCProperties
    Private m_Items As New List(Of Items)

    ''' <summary>
    ''' One label's data: Item is encoded as a barcode or QR code, while Desc and Amount are printed
    ''' as text.
    ''' </summary>
    Private Class Items
        Public Item As String = ""
        Public Desc As String = ""
        Public Amount As String = ""

        Public Sub New(szItem As String, szDesc As String, szAmount As String)
            Item = szItem
            Desc = szDesc
            Amount = szAmount
        End Sub
    End Class


    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Sub AddItem(szItem As String, szDesc As String, szAmount As String)
        m_Items.Add(New Items(szItem, szDesc, szAmount))
    End Sub


    ''' <summary>
    ''' Items stay in m_Items after printing, so a second call prints the same list again.
    ''' </summary>
    Public Sub PrintLabels()

        Dim szLabel As String = ""
        Dim iSheet As Integer = 0

        Dim rs As New SolveTia.Recordset()

        If m_Items.Count = 0 Then
            modUtilsBase.ShowMessageBox("There are no barcodes to print.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        Dim Frm As frmLabelsPrintSelect = frmLabelsPrintSelect.Create(m_Prop, LocalProperties.BarcodeDefault)

        If Frm.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        ' A BarcodeDefault of True selects the linear barcode layout; otherwise the QR layout with
        ' text beside it is used.
        Dim PrintText = True
        If Frm.BarcodeDefault = True Then
            PrintText = False
        End If

        ' The properties file is reloaded before only BarcodeDefault is changed, so every other
        ' value is written back as it was on disk.
        LocalProperties = SolveTia.Controllers.PropertiesLocalController.Load(SolveTia.Controllers.PropertiesLocalController.Filename(Properties.CompanyName))
        LocalProperties.BarcodeDefault = Frm.BarcodeDefault
        SolveTia.Controllers.PropertiesLocalController.Save(SolveTia.Controllers.PropertiesLocalController.Filename(Properties.CompanyName), LocalProperties)

        szLabel = Frm.LabelName
        iSheet = Frm.FirstSheet

        rs.Open("SELECT * FROM LabelCFG WHERE [Name] = '" & modADOLib.SQLStr(szLabel) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

        Dim pt As New PrintLabels

        With pt
            ' Only -1, the Yes/No True value, turns on landscape; any other stored value leaves
            ' the builder's default of portrait.
            If rs.Fields("Landscape").Value = -1 Then
                .Landscape = True
            End If
            .LabelHeight = rs.Fields("height").Value
            .LabelsAcross = rs.Fields("Across").Value
            .LabelsDown = rs.Fields("Down").Value
            .LabelWidth = rs.Fields("width").Value
            ' Each margin is the stock's own margin plus the user's local report offset.
            .LeftMargin = rs.Fields("Left").Value + LocalProperties.RptLeftMarginDbl
            .TopMargin = rs.Fields("Top").Value + LocalProperties.RptTopMarginDbl
            ' Fills the positions before the chosen start with blank text. For example, 3 across
            ' by 10 down with FirstSheet 25 skips 30 - 25 = 5 labels. Nothing is skipped when
            ' FirstSheet is at least LabelsPerSheet.
            Dim n = .LabelsPerSheet - iSheet
            For i = 1 To n
                Call .PrintTo(" ", 0, 0, "Arial", 10, False)
                Call .NextLabel()
            Next

            For Each itm In m_Items
                If PrintText = False Then
                    ' Barcode layout: bold description at the top, a 0.55 in high barcode from
                    ' 0.15 in down, and the amount at 0.7 in.
                    Call pt.PrintTo(itm.Desc, 0, 0, "Arial", 8, True)
                    pt.PrintBarCodeTo(itm.Item, 0, 0.15, 0.55)
                    Call pt.PrintTo(itm.Amount, 0, 0.7, "Arial", 8, False)
                Else
                    ' QR layout: a 0.5 in code at the label's left edge, with the description and
                    ' amount starting 0.6 in to its right.
                    pt.PrintQRCodeTo(itm.Item, 0, 0, 0.5)
                    Call pt.PrintTo(itm.Desc, 0.6, 0, "Arial", 8, True)
                    Call pt.PrintTo(itm.Amount, 0.6, 0.16, "Arial", 8, False)
                End If

                Call pt.NextLabel()
            Next

            Call pt.Print()
        End With

        rs.Close()

    End Sub

    ''' <summary>
    ''' Only empties the item list; the connection and properties references are kept.
    ''' </summary>
    Public Sub Dispose()
        m_Items.Clear()
    End Sub
End Class

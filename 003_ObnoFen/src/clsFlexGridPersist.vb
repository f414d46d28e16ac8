' Saves and restores grid column widths and order in one XML file per company. The file has a
' Grids root, one element per grid name, and one child per column with Index and Width attributes.
' Save and Load work on a C1FlexGrid. SaveVB6 and LoadVB6 make late-bound calls for a grid
' exposing ColKey, ColWidth, ColIndex and ColPosition, converting widths between twips and pixels.
' CompanyName and GridName must be set before any call because they pick the file and the element.
' Every error is swallowed, and the grid or file is left as far as the work got.
Imports C1.Win.C1FlexGrid

''' <summary>
''' AutoDual exposes a dual COM interface for this class to COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class clsFlexGridPersist
    Private m_szCompanyName As String = ""
    Private m_szGridName As String = ""
    ''' <summary>
    ''' Set once when the instance is created; changing the company later changes only the file
    ''' name, not the folder.
    ''' </summary>
    Private m_szPath As String = ApplicationDataPath()

    Public Property CompanyName() As String
        Get
            Return m_szCompanyName
        End Get
        Set(ByVal value As String)
            m_szCompanyName = value
        End Set
    End Property
    Public Property GridName() As String
        Get
            Return m_szGridName
        End Get
        Set(ByVal value As String)
            m_szGridName = value
        End Set
    End Property
    Private ReadOnly Property Filename() As String
        Get
            Dim szFilename As String = ""
            ' For example, CompanyName "Sales" gives "<path>\Sales.Grids.XML"; an empty company
            ' gives a file named ".Grids.XML".
            szFilename = m_szPath & "\" & m_szCompanyName & ".Grids.XML"
            Return szFilename
        End Get
    End Property
    Public Sub Save(ByRef fg As Object)
        Try
            Dim m_fg As C1.Win.C1FlexGrid.C1FlexGrid = fg
            Dim m_XmlDoc As New System.Xml.XmlDocument
            Dim m_xmlParent As System.Xml.XmlNode = Nothing
            Dim m_xmlChildNode As System.Xml.XmlNode = Nothing
            ' The existing file is loaded so entries for other grids survive; only this grid's
            ' element is replaced.
            If System.IO.File.Exists(Filename) Then
                m_XmlDoc.Load(Filename)
                ' Item returns the first child element with that name, or Nothing.
                m_xmlParent = m_XmlDoc.Item("Grids")
                If Not (m_xmlParent Is Nothing) Then
                    m_xmlChildNode = m_xmlParent.Item(m_szGridName)
                End If
            Else
                'Create the declaration section
                Dim m_xmlNode As System.Xml.XmlNode = m_XmlDoc.CreateNode(Xml.XmlNodeType.XmlDeclaration, Nothing, Nothing)
                m_XmlDoc.AppendChild(m_xmlNode)
            End If
            If m_xmlParent Is Nothing Then
                m_xmlParent = m_XmlDoc.CreateElement("Grids")
                m_XmlDoc.AppendChild(m_xmlParent)
            End If
            If m_xmlChildNode Is Nothing Then
                m_xmlChildNode = m_XmlDoc.CreateElement(m_szGridName)
                m_xmlParent.AppendChild(m_xmlChildNode)
            End If

            ' remove all items for grid if exists and save
            m_xmlChildNode.RemoveAll()
            For Each m_col As C1.Win.C1FlexGrid.Column In m_fg.Cols
                ' The column Name becomes the element name. A name that is not a valid XML name
                ' makes CreateElement throw, and then nothing is written.
                Dim m_xmlColumnNode As System.Xml.XmlNode = m_XmlDoc.CreateElement(m_col.Name)
                Dim m_xmlColumnNodeAttrib As System.Xml.XmlAttribute
                m_xmlColumnNodeAttrib = m_XmlDoc.CreateAttribute("Index")
                m_xmlColumnNodeAttrib.Value = m_col.Index.ToString
                m_xmlColumnNode.Attributes.Append(m_xmlColumnNodeAttrib)
                m_xmlColumnNodeAttrib = m_XmlDoc.CreateAttribute("Width")
                m_xmlColumnNodeAttrib.Value = m_col.Width.ToString
                m_xmlColumnNode.Attributes.Append(m_xmlColumnNodeAttrib)
                m_xmlChildNode.AppendChild(m_xmlColumnNode)
            Next
            m_XmlDoc.Save(Filename)
        Catch ex As System.Exception

        End Try
    End Sub
    Public Sub Load(ByRef fg As Object, Optional ByVal RestoreColumnPositions As Boolean = True)
        Try
            Dim m_fg As C1.Win.C1FlexGrid.C1FlexGrid = fg
            Dim m_XmlDoc As New System.Xml.XmlDocument
            If System.IO.File.Exists(Filename) Then
                m_XmlDoc.Load(Filename)
            Else
                Exit Sub
            End If
            Dim m_xmlParent As System.Xml.XmlNode = m_XmlDoc.Item("Grids")
            If m_xmlParent Is Nothing Then
                Exit Sub
            End If
            Dim m_xmlChildNode As System.Xml.XmlNode = m_xmlParent.Item(m_szGridName)
            If m_xmlChildNode Is Nothing Then
                Exit Sub
            End If
            ' Counts only saved columns that still exist in the grid, in file order; the stored
            ' Index attribute is read but not used for placement.
            Dim m_iColPos As Integer = 0
            Dim m_szColPosList As New List(Of String)
            For Each m_xmlCol As System.Xml.XmlNode In m_xmlChildNode.ChildNodes
                Dim m_szColName As String = m_xmlCol.Name
                ' The attribute strings convert implicitly to Integer; a missing attribute throws,
                ' which ends the restore at that column.
                Dim m_iColWidth As Integer = m_xmlCol.Attributes("Width").Value
                Dim m_iColIndex As Integer = m_xmlCol.Attributes("Index").Value
                Dim m_col As Column = m_fg.Cols(m_szColName)
                If m_col Is Nothing Then
                    'Do nothing
                Else
                    ' Positions are zero-padded to two digits so that string sorting matches
                    ' numeric order for positions 0 to 99, for example "02;Amount".
                    m_szColPosList.Add(Format(m_iColPos, "00") & ";" & m_szColName)
                    m_iColPos = m_iColPos + 1
                    m_col.Width = m_iColWidth
                End If
            Next
            'Now restore the existing items forwards
            If RestoreColumnPositions = True Then
                m_szColPosList.Sort()
                For Each m_szItem As String In m_szColPosList
                    Dim m_szColName() As String = m_szItem.Split(";")
                    ' Columns are moved in ascending target order, so each move does not disturb
                    ' columns already placed. For example, with the file holding B, A and the grid
                    ' holding A, B, C: B moves to 0, giving B, A, C, and A then moves to 1,
                    ' leaving B, A, C. Val turns "01" into 1.
                    m_fg.Cols.MoveRange(m_fg.Cols(m_szColName(1)).Index, 1, Val(m_szColName(0)))
                Next
            End If
        Catch ex As System.Exception

        End Try
    End Sub

    Public Sub SaveVB6(ByRef m_fg As Object, ByVal twipsperpixel As Short)
        Try
            Dim m_XmlDoc As New System.Xml.XmlDocument
            Dim m_xmlParent As System.Xml.XmlNode = Nothing
            Dim m_xmlChildNode As System.Xml.XmlNode = Nothing
            If System.IO.File.Exists(Filename) Then
                m_XmlDoc.Load(Filename)
                m_xmlParent = m_XmlDoc.Item("Grids")
                If Not (m_xmlParent Is Nothing) Then
                    m_xmlChildNode = m_xmlParent.Item(m_szGridName)
                End If
            Else
                'Create the declaration section
                Dim m_xmlNode As System.Xml.XmlNode = m_XmlDoc.CreateNode(Xml.XmlNodeType.XmlDeclaration, Nothing, Nothing)
                m_XmlDoc.AppendChild(m_xmlNode)
            End If
            If m_xmlParent Is Nothing Then
                m_xmlParent = m_XmlDoc.CreateElement("Grids")
                m_XmlDoc.AppendChild(m_xmlParent)
            End If
            If m_xmlChildNode Is Nothing Then
                m_xmlChildNode = m_XmlDoc.CreateElement(m_szGridName)
                m_xmlParent.AppendChild(m_xmlChildNode)
            End If

            ' remove all items for grid if exists and save
            m_xmlChildNode.RemoveAll()
            ' Cols is read as a count here, and each column key becomes the element name.
            For iCol As Integer = 0 To m_fg.Cols - 1
                Dim m_xmlColumnNode As System.Xml.XmlNode = m_XmlDoc.CreateElement(m_fg.ColKey(iCol))
                Dim m_xmlColumnNodeAttrib As System.Xml.XmlAttribute
                m_xmlColumnNodeAttrib = m_XmlDoc.CreateAttribute("Index")
                m_xmlColumnNodeAttrib.Value = iCol.ToString
                m_xmlColumnNode.Attributes.Append(m_xmlColumnNodeAttrib)
                m_xmlColumnNodeAttrib = m_XmlDoc.CreateAttribute("Width")
                ' Twips are converted to pixels, for example 1500 / 15 = 100. A non-whole result
                ' such as 1510 / 15 is stored with decimals, and LoadVB6 rounds it to 101 when it
                ' reads the value as an Integer.
                m_xmlColumnNodeAttrib.Value = m_fg.ColWidth(iCol) / twipsperpixel
                m_xmlColumnNode.Attributes.Append(m_xmlColumnNodeAttrib)
                m_xmlChildNode.AppendChild(m_xmlColumnNode)
            Next
            m_XmlDoc.Save(Filename)
        Catch ex As System.Exception

        End Try
    End Sub
    Public Sub LoadVB6(ByRef m_fg As Object, ByVal twipsperpixel As Short)
        Try
            Dim m_XmlDoc As New System.Xml.XmlDocument
            If System.IO.File.Exists(Filename) Then
                m_XmlDoc.Load(Filename)
            Else
                Exit Sub
            End If
            Dim m_xmlParent As System.Xml.XmlNode = m_XmlDoc.Item("Grids")
            If m_xmlParent Is Nothing Then
                Exit Sub
            End If
            Dim m_xmlChildNode As System.Xml.XmlNode = m_xmlParent.Item(m_szGridName)
            If m_xmlChildNode Is Nothing Then
                Exit Sub
            End If
            Dim m_iColPos As Integer = 0
            Dim m_szColPosList As New List(Of String)
            For Each m_xmlCol As System.Xml.XmlNode In m_xmlChildNode.ChildNodes
                Dim m_szColName As String = m_xmlCol.Name
                Dim m_iColWidth As Integer = m_xmlCol.Attributes("Width").Value
                Dim m_iColIndex As Integer = m_xmlCol.Attributes("Index").Value
                ' ColIndex returns -1 for a key the grid lacks, and such saved columns are
                ' skipped.
                Dim iColGridIndex As Integer = m_fg.ColIndex(m_szColName)
                If iColGridIndex = -1 Then
                    'Do nothing
                Else
                    m_szColPosList.Add(Format(m_iColPos, "00") & ";" & m_szColName)
                    m_iColPos = m_iColPos + 1
                    ' Pixels are converted back to twips, for example 100 * 15 = 1500.
                    m_fg.ColWidth(iColGridIndex) = m_iColWidth * twipsperpixel
                End If
            Next
            'Now restore the existing items forwards

            m_szColPosList.Sort()
            For Each m_szItem As String In m_szColPosList
                Dim m_szColName() As String = m_szItem.Split(";")
                ' Assigning ColPosition moves the column, using the same ascending order as Load.
                m_fg.ColPosition(m_fg.ColIndex(m_szColName(1))) = Val(m_szColName(0))
            Next

        Catch ex As System.Exception

        End Try
    End Sub
End Class

''' <summary>
''' Lets the user reorder dashboard panels and switch them on or off, where the panel list is kept
''' as XML. Before the form is shown, the caller sets XML and DefaultXML and passes in the logon
''' name, connection, properties and license. The Load handler then calls LoadGrid, which merges the
''' user's XML with the default master list and greys out any panel that CheckAllowed rejects. Save
''' rebuilds XML from the grid's row order and closes with DialogResult OK, so the caller reads XML
''' back afterwards. "Reset to Default" copies the default XML over the user XML and rebuilds the
''' grid.
''' </summary>
Friend Class frmDashboardSetup
    Private m_szXML As String = ""
    Private m_szDefaultXML As String = ""

    ''' <summary>
    ''' Created in the Load handler and applied by LoadGrid to each row that CheckAllowed rejects.
    ''' </summary>
    Private m_objCellStyleDisabled As C1.Win.C1FlexGrid.CellStyle = Nothing

    Private m_szLogonName As String = ""

    ''' <summary>
    ''' Nothing means no company is open, and CheckAllowed and CheckPrivledge then refuse every
    ''' panel type that needs a company.
    ''' </summary>
    Private m_objConnection As SolveTia.DatabaseConnection = Nothing
    Private m_objProperties As ESCProperties = Nothing
    Private m_objLicense As LansaZo = Nothing

    ''' <summary>
    ''' Holds the user's panel XML on the way in; after Save it holds the XML rebuilt in the grid's
    ''' order.
    ''' </summary>
    Public Property XML() As String
        Set(ByVal Value As String)
            m_szXML = Value
        End Set
        Get
            XML = m_szXML
        End Get
    End Property

    Public Property DefaultXML() As String
        Set(ByVal Value As String)
            m_szDefaultXML = Value
        End Set
        Get
            DefaultXML = m_szDefaultXML
        End Get
    End Property

    Public Sub SetLogonName(ByVal szLogonName As String)
        m_szLogonName = szLogonName
    End Sub

    Public Sub SetConnection(ByVal objConn As SolveTia.DatabaseConnection)
        m_objConnection = objConn
    End Sub

    Public Sub SetProperties(ByVal objProp As ESCProperties)
        m_objProperties = objProp
    End Sub

    Public Sub SetLicense(ByVal objLic As LansaZo)
        m_objLicense = objLic
    End Sub

    Private Sub frmDashboardSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        fg.Rows.DefaultSize = 22

        ' The style must exist before LoadGrid runs, because LoadGrid assigns it to rejected rows.
        m_objCellStyleDisabled = fg.Styles.Add("Disabled")
        m_objCellStyleDisabled.ForeColor = SystemColors.ControlDarkDark
        m_objCellStyleDisabled.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        LoadGrid()
    End Sub

    Private Sub LoadGrid()
        Dim objDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
        Dim objPanel As System.Xml.XmlNode

        Try
            ' Only a parse failure of the user XML is caught here, so invalid default XML raises
            ' an exception out of LoadGrid.
            objDoc.LoadXml(m_szXML)
        Catch ex As Exception
            'Maybe this is the first time we have used this function
            'and the XML is not complete

            objDoc.LoadXml(m_szDefaultXML)
        End Try

        ' Keeping only header row 0 stops rows from being duplicated when "Reset to Default" calls
        ' LoadGrid again. The XML and Style columns are hidden and only carry data.
        fg.Rows.Count = 1
        fg.Cols("XML").Visible = False
        fg.Cols("Style").Visible = False

        'First add items in the order they are currently in the xml
        ' - disable any missing items
        objPanel = objDoc.FirstChild.FirstChild

        ' Each child of the root element is one panel. Its Name, Desc, Style and Enabled child
        ' elements are read, and a missing one makes the InnerText call fail on Nothing.
        While (objPanel Is Nothing = False)
            Dim objRow As C1.Win.C1FlexGrid.Row

            objRow = fg.Rows.Add()
            objRow.Item("XML") = objPanel.InnerXml

            objRow.Item("Name") = objPanel("Name").InnerText
            objRow.Item("Description") = objPanel("Desc").InnerText
            objRow.Item("Style") = objPanel("Style").InnerText

            ' An Enabled text other than true or false (case-insensitive, trimmed) leaves the
            ' panel enabled.
            objRow.Item("Enabled") = True

            Select Case objPanel("Enabled").InnerText.ToUpper.Trim
                Case "TRUE"
                    objRow.Item("Enabled") = True
                Case "FALSE"
                    objRow.Item("Enabled") = False
            End Select

            objPanel = objPanel.NextSibling
        End While

        'Now add items that are in the master list but not in the user config
        objDoc.LoadXml(m_szDefaultXML)

        ' Second pass: each default panel is matched to an existing row by its Style value.
        objPanel = objDoc.FirstChild.FirstChild
        While (objPanel Is Nothing = False)
            Dim objRow As C1.Win.C1FlexGrid.Row = Nothing

            For Each objItem As C1.Win.C1FlexGrid.Row In fg.Rows
                If objItem("Style") = objPanel("Style").InnerText Then
                    objRow = objItem
                    Exit For
                End If
            Next

            ' A default panel that is missing from the user XML is appended at the end, disabled.
            ' A matched row keeps the user's position and Enabled value but takes its XML, Name
            ' and Description from the default.
            If objRow Is Nothing Then
                objRow = fg.Rows.Add()
                objRow.Item("XML") = objPanel.InnerXml

                objRow.Item("Name") = objPanel("Name").InnerText
                objRow.Item("Description") = objPanel("Desc").InnerText
                objRow.Item("Style") = objPanel("Style").InnerText

                objRow.Item("Enabled") = False
            Else
                objRow.Item("XML") = objPanel.InnerXml
                objRow.Item("Name") = objPanel("Name").InnerText
                objRow.Item("Description") = objPanel("Desc").InnerText
            End If

            objPanel = objPanel.NextSibling
        End While

        ' Runs after both passes, so every row, including newly added ones, is checked. A rejected
        ' row is locked and its description is replaced by the reason.
        For Each objItem As C1.Win.C1FlexGrid.Row In fg.Rows
            If objItem.Index = 0 Then
                Continue For
            Else
                Dim szName As String = objItem.Item("Name")
                Dim szStyle As String = objItem.Item("Style")
                Dim szMsg As String = CheckAllowed(szStyle, szName)
                If szMsg = "" Then
                    Continue For
                Else
                    objItem.Style = m_objCellStyleDisabled
                    objItem.Item("Enabled") = False
                    objItem.AllowEditing = False
                    objItem.Item("Description") = szMsg
                End If
            End If
        Next
    End Sub

    Private Function CheckPrivledge(ByVal szPrivledge As String) As Boolean
        Dim bRetVal As Boolean = False

        ' With no open company, no privilege is granted.
        If m_objConnection Is Nothing Then Return False

        Dim objSecurity As Security = New Security

        With objSecurity
            .ConnectionObject = m_objConnection
            .LogonName = m_szLogonName

            ' The privilege checked is the panel's Name, as passed in by CheckAllowed.
            If .CheckPrivilege(szPrivledge, True) Then bRetVal = True
        End With

        Return bRetVal
    End Function

    ''' <summary>
    ''' Returns "" when the panel is allowed, otherwise the message to show. Types not listed, such
    ''' as GettingStarted and OpenCompany, are always allowed. The connection is tested first, so
    ''' the later checks never run without an open company.
    ''' </summary>
    Private Function CheckAllowed(ByVal szType As String, ByVal szName As String) As String
        Select Case szType
            Case "AgedPayables"
                If m_objConnection Is Nothing Then Return "Only available when there is a open company"
                If m_objLicense.FeatureESCAccounting = False Then Return "Only available using ESC Accounting"
                If Me.CheckPrivledge(szName) = False Then Return "You are not permitted to use this option"

                ' AgedPayables passes only when propAcctPackageInt is 6, while AgedReceivables
                ' below accepts 0 or 6; for example, a value of 0 allows receivables but rejects
                ' payables.
                If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> 6 Then Return "Your Accounting setup does not support this option"
            Case "AgedReceivables"
                If m_objConnection Is Nothing Then Return "Only available when there is a open company"
                If Me.CheckPrivledge(szName) = False Then Return "You are not permitted to use this option"

                If Not (m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 0 OrElse m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 6) Then Return "Your Accounting setup does not support this option"
            Case "AgreementSummary"
                If m_objConnection Is Nothing Then Return "Only available when there is a open company"
                If Me.CheckPrivledge(szName) = False Then Return "You are not permitted to use this option"
            Case "DeptSales"
                If m_objConnection Is Nothing Then Return "Only available when there is a open company"
                If Me.CheckPrivledge(szName) = False Then Return "You are not permitted to use this option"
            Case "GettingStarted"
            Case "OpenCompany"
            Case "SalesTrend"
                If m_objConnection Is Nothing Then Return "Only available when there is a open company"
                If Me.CheckPrivledge(szName) = False Then Return "You are not permitted to use this option"
            Case "Information"
                If m_objConnection Is Nothing Then Return "Only available when there is a open company"
            Case "QuotesToBeScheduled"
                If m_objConnection Is Nothing Then Return "Only available when there is a open company"
                If Me.CheckPrivledge(szName) = False Then Return "You are not permitted to use this option"
        End Select

        Return ""
    End Function

    Private Sub SaveAndClose()
        'Build the XML in the new order
        m_szXML = "<Dashboard>"

        ' Rows are visited in display order, so reordering with Move Up and Move Down is what sets
        ' the saved order.
        For Each objItem As C1.Win.C1FlexGrid.Row In fg.Rows
            If objItem.Index = 0 Then
                Continue For
            Else
                Dim szInner As String = objItem.Item("XML")

                'Delete the enabled line that is currently in the XML
                szInner = szInner.Replace("<Enabled>False</Enabled>", "")
                szInner = szInner.Replace("<Enabled>True</Enabled>", "")

                'Add the current enabled status
                szInner &= "<Enabled>"
                ' The current Enabled value is appended last, so it replaces the value stripped
                ' above.
                If objItem.Item("Enabled") = True Then
                    szInner &= "True"
                Else
                    szInner &= "False"
                End If
                szInner &= "</Enabled>"

                ' InnerXml holds only the panel's child content, so the Panel wrapper is written
                ' back around it.
                m_szXML &= "<Panel>"
                m_szXML &= szInner
                m_szXML &= "</Panel>"
            End If
        Next

        m_szXML &= "</Dashboard>"

        ' OK tells the caller that XML now holds the rebuilt configuration.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        Select Case e.Tool.Key
            Case "Help"
                ShowHelp("Dashboard Setup")

            Case "Reset to Default"
                ' m_szXML is overwritten at once, so the XML property returns the default even if
                ' the form is closed without saving.
                m_szXML = m_szDefaultXML
                LoadGrid()

            Case "Save"
                Me.SaveAndClose()

            Case "Move Down"
                Dim iRowIndex As Integer = fg.Row

                ' The last row is Count - 1 and cannot move further down. For example, with a
                ' header and three panels, row 3 stays put.
                If iRowIndex < fg.Rows.Count - 1 Then
                    iRowIndex += 1

                    ' fg.Row still gives the original position, because only the copy in iRowIndex
                    ' was changed.
                    fg.Rows(fg.Row).Move(iRowIndex)
                End If

            Case "Move Up"
                Dim iRowIndex As Integer = fg.Row

                ' Row 1 is the first panel; moving it up would place it above header row 0.
                If iRowIndex > 1 Then
                    iRowIndex -= 1

                    fg.Rows(fg.Row).Move(iRowIndex)
                End If
        End Select
    End Sub
End Class

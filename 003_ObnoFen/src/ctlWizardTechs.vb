''' <summary>
''' Collects technicians in a list box through an add dialog and a remove button, then writes them
''' to the database in WriteData. Each list entry is a nested employee object with a tech number and
''' names, shown through its ToString. WriteData first inserts three fixed employee rows, then adds
''' one row for each listed tech whose trimmed number is non-empty and not already in Employee. It
''' then builds and saves a master "Service" dispatch board that places 0000 and 9999 on the left,
''' and the listed techs followed by 8888 on the right. Every list item must be a
''' clsSetupWizardEmployee, because WriteData casts each one.
''' </summary>
Public Class ctlWizardTechs
    Class clsSetupWizardEmployee
        ''' <summary>
        ''' Fields start as empty strings, so the Trim calls in ToString and WriteData work on
        ''' entries whose names were never set.
        ''' </summary>
        Private szTech As String = ""
        Private szFirst As String = ""
        Private szLast As String = ""
        Public Property Tech() As String
            Get
                Return szTech
            End Get
            Set(ByVal value As String)
                szTech = value
            End Set
        End Property
        Public Property FirstName() As String
            Get
                Return szFirst
            End Get
            Set(ByVal value As String)
                szFirst = value
            End Set
        End Property
        Public Property LastName() As String
            Get
                Return szLast
            End Get
            Set(ByVal value As String)
                szLast = value
            End Set
        End Property
        Overrides Function ToString() As String
            ' Only the ends of the joined text are trimmed, so Tech "12", FirstName " Ann ",
            ' LastName "" gives "12 Ann " and then "12 Ann".
            Return Trim(szTech & " " & szFirst.Trim & " " & szLast.Trim)
        End Function

    End Class
    Private Sub cmdAddTech_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddTech.Click
        Dim frm As New frmSetupWizardAddTech
        With frm
            .ParentListBox = Me.lstTechs
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' An entry is built only when the dialog returns OK, so a cancel leaves the list
                ' unchanged.
                Dim cmpOBJ As New clsSetupWizardEmployee
                cmpOBJ.Tech = .TechNumber
                cmpOBJ.FirstName = .FirstName
                cmpOBJ.LastName = .LastName
                lstTechs.Items.Add(cmpOBJ)
            End If
        End With
        frm = Nothing
    End Sub

    Private Sub cmdRemoveTech_Click(sender As System.Object, e As System.EventArgs) Handles cmdRemoveTech.Click
        ' SelectedIndex is -1 when nothing is selected, so this guard skips the removal in that
        ' case.
        If lstTechs.SelectedIndex >= 0 Then
            lstTechs.Items.Remove(lstTechs.SelectedItem)
        End If
    End Sub
    Public Sub SetFocusTo()
        Me.lstTechs.Focus()
    End Sub
    Public Sub WriteData(ByRef Conn As SolveTia.DatabaseConnection)
        Dim RS As New SolveTia.Recordset
        With RS
            .Open("Employee", Conn, 3, 3, -1)
            .AddNew()
            ' The three fixed rows are inserted without a lookup and are flagged Unassign "Y",
            ' unlike tech rows, which get an empty flag.
            .Fields("EmpNo").Value = "0000"
            .Fields("EmpName").Value = "Unassigned"
            .Fields("Unassign").Value = "Y"
            .Update()

            .AddNew()
            .Fields("EmpNo").Value = "9999"
            .Fields("EmpName").Value = "Serv Agr"
            .Fields("Unassign").Value = "Y"
            .Update()

            .AddNew()
            .Fields("EmpNo").Value = "8888"
            .Fields("EmpName").Value = "Backorder"
            .Fields("Unassign").Value = "Y"
            .Update()

            ' The recordset is closed here so the same object can be reopened for each tech query
            ' below.
            .Close()
            Dim cmp As clsSetupWizardEmployee
            For Each itm As Object In Me.lstTechs.Items
                cmp = CType(itm, clsSetupWizardEmployee)
                If cmp.Tech.Trim.Length > 0 Then
                    ' Doubling each single quote keeps a tech number that contains an apostrophe
                    ' from ending the SQL string literal early.
                    .Open("SELECT * FROM Employee WHERE EmpNo = '" & cmp.Tech.Trim.Replace("'", "''") & "';", Conn, 3, 3, -1)
                    ' EOF right after opening means no row has this number, so existing employees
                    ' are left as they are, and a repeated number in the list is written only
                    ' once.
                    If .EOF Then
                        .AddNew()
                        .Fields("EmpNo").Value = cmp.Tech.Trim
                        ' FirstName " Ann " with LastName "Lee" gives "Ann L", and an empty last
                        ' name gives "Ann " with a trailing space.
                        .Fields("EmpName").Value = cmp.FirstName.Trim & " " & Microsoft.VisualBasic.Left(cmp.LastName.Trim, 1)
                        .Fields("Unassign").Value = ""
                        .Fields("LastName").Value = cmp.LastName.Trim
                        .Fields("FirstName").Value = cmp.FirstName.Trim
                        ' New techs get 08:00 to 17:00 hours Monday to Friday and empty weekend
                        ' times.
                        .Fields("MonStart").Value = "08:00:00"
                        .Fields("TueStart").Value = "08:00:00"
                        .Fields("WedStart").Value = "08:00:00"
                        .Fields("ThuStart").Value = "08:00:00"
                        .Fields("FriStart").Value = "08:00:00"
                        .Fields("SatStart").Value = ""
                        .Fields("SunStart").Value = ""
                        .Fields("MonEnd").Value = "17:00:00"
                        .Fields("TueEnd").Value = "17:00:00"
                        .Fields("WedEnd").Value = "17:00:00"
                        .Fields("ThuEnd").Value = "17:00:00"
                        .Fields("FriEnd").Value = "17:00:00"
                        .Fields("SatEnd").Value = ""
                        .Fields("SunEnd").Value = ""
                        .Update()
                    End If
                    .Close()
                End If
            Next
        End With
        RS = Nothing


        'Now setup the ServiceBoard entry
        Dim dbd As New DispatchBoardSetup
        ' The connection is set before the board properties are filled in and saved.
        dbd.SetConnection(Conn)
        With dbd
            .Name = "Service"
            .Master = True
            .Display = DispatchBoardSetup.eBoardDisplayOptions.ZonePriority
            .DateMode = DispatchBoardSetup.eBoardDateMode.CurrentPrevious
            .SchedIncrement = DispatchBoardSetup.eBoardSchedIncrements.HalfHour
            .SchedFrom = "08:00:00"
            .SchedTo = "18:00:00"

            'Left side has generic - 0000, 9999.  Right side can follow
            .LeftSideTechs.Add(New DispatchBoardSetup.BoardTech("0000", "Unassigned"))
            .LeftSideTechs.Add(New DispatchBoardSetup.BoardTech("9999", "SA"))

            For Each itm As Object In Me.lstTechs.Items
                Dim clp As clsSetupWizardEmployee
                clp = CType(itm, clsSetupWizardEmployee)
                ' Each list entry is added in list order with an empty name, and this loop does
                ' not skip blank numbers the way the Employee loop does.
                .RightSideTechs.Add(New DispatchBoardSetup.BoardTech(clp.Tech.Trim, ""))
            Next

            ' 8888 is appended after the listed techs, so it is always the last entry on the right
            ' side.
            .RightSideTechs.Add(New DispatchBoardSetup.BoardTech("8888", ""))


            .Save()

        End With
    End Sub
End Class

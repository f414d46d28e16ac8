''' <summary>
''' Upgrades an existing application database to the current schema and data layout. The host first
''' supplies connections and a target version through the setters, then calls Convert. Convert reads
''' the stored version from Setup and refuses databases below version 9 or SQL Server releases below
''' major version 9. It hands schema work to a DBConvert instance and then runs a long chain of data
''' migrations, each gated on the stored version being lower than the version that introduced it.
''' DBConvert's events call back into this class so some migrations run while old columns and
''' indexes still exist, and progress, success and failure reach the host only through the meter and
''' result events.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConvertDatabase
    Implements SolveTia.Interfaces.IConvert
    ''' <summary>
    ''' Every recordset and Execute call in the class runs on this connection, so SetConnection must
    ''' be called before Convert. Convert also installs it as the shared controller connection.
    ''' </summary>
    Private m_Conn As SolveTia.DatabaseConnection = Nothing
    ''' <summary>
    ''' Only handed to DBConvert.Init; no query in this class uses it directly.
    ''' </summary>
    Private m_SQLConn As SqlClient.SqlConnection = Nothing
    ''' <summary>
    ''' Declared WithEvents so the handlers at the end of the class run when the schema converter
    ''' raises BeforeAddModifyIndexes, BeforeDropUnusedFields and DrawMeter during Convert.
    ''' </summary>
    WithEvents objConv As DBConvert
    ''' <summary>
    ''' Read from Setup at the start of Convert, and every migration gate compares against it.
    ''' Nothing in Convert updates it after the read, so steps placed after the version write still
    ''' see the pre-conversion value.
    ''' </summary>
    Private OldVersion As String
    ''' <summary>
    ''' Written back to Setup near the end of Convert unless SetDontUpdateVersion was called.
    ''' Convert never compares against it.
    ''' </summary>
    Private CurVersion As String
    Private DontUpdateVersion As Boolean
    ''' <summary>
    ''' Holds the last failure text. ErrorDescription returns it, and ErrorResultsEvent carries the
    ''' same text.
    ''' </summary>
    Private m_szError As String = ""

    Private m_bClusteredRequired As Boolean = False

    ''' <summary>
    ''' Read once by Convert when it initializes DBConvert, so it must be set before Convert to have
    ''' any effect.
    ''' </summary>
    Public Property ClusteredRequired() As Boolean
        Get
            Return m_bClusteredRequired
        End Get
        Set(ByVal value As Boolean)
            m_bClusteredRequired = value
        End Set
    End Property

    ''' <summary>
    ''' Convert sets this before each stage, and its outer catch appends it to the error text so a
    ''' failure can be located. For example, an exception while rewriting DocAttach numbers is
    ''' reported with area 14.
    ''' </summary>
    Protected iArea As Integer = 0

    ''' <summary>
    ''' These six events are the host's only view of progress. Convert raises PrepareMeter once,
    ''' then SetMeterLabel and DrawMeter while working, and finishes with CloseMeter followed by
    ''' either Success or ErrorResults; the one path that returns False without CloseMeter is a
    ''' failing objConv.Convert.
    ''' </summary>
    Public Event CloseMeterEvent As SolveTia.Interfaces.CloseMeterDelegate Implements SolveTia.Interfaces.IConvert.CloseMeterEvent
    Public Event DrawMeterEvent As SolveTia.Interfaces.DrawMeterDelegate Implements SolveTia.Interfaces.IConvert.DrawMeterEvent
    Public Event ErrorResultsEvent As SolveTia.Interfaces.ErrorResultsDelegate Implements SolveTia.Interfaces.IConvert.ErrorResultsEvent
    Public Event SetMeterLabelEvent As SolveTia.Interfaces.SetMeterLabelDelegate Implements SolveTia.Interfaces.IConvert.SetMeterLabelEvent
    Public Event SuccessEvent As SolveTia.Interfaces.SuccessDelegate Implements SolveTia.Interfaces.IConvert.SuccessEvent
    Public Event PrepareMeterEvent As SolveTia.Interfaces.PrepareMeterDelegate Implements SolveTia.Interfaces.IConvert.PrepareMeterEvent

    ''' <summary>
    ''' Stays empty until Convert or ConvertVendorLocations records a failure. Nothing clears it
    ''' between runs, so it returns the most recent failure.
    ''' </summary>
    Public Function ErrorDescription() As String
        Return m_szError
    End Function

    ''' <summary>
    ''' Supplies the value Convert writes into Setup.Version at the end.
    ''' </summary>
    Public Sub SetVersion(ByVal version As String)
        CurVersion = version
    End Sub

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub SetSQLConnection(ByRef Conn As SqlClient.SqlConnection)
        m_SQLConn = Conn
    End Sub

    ''' <summary>
    ''' Lets a caller run every migration while leaving Setup.Version unchanged. Nothing resets the
    ''' flag, so it holds for every later Convert on this instance.
    ''' </summary>
    Public Sub SetDontUpdateVersion()
        DontUpdateVersion = True
    End Sub

    ''' <summary>
    ''' Runs the whole upgrade in a fixed order: version checks, schema conversion through
    ''' DBConvert, default forms, version-gated migrations and unconditional cleanups, the version
    ''' write, then late migrations. Gates compare zero-padded version strings, so plain string
    ''' order matches numeric order: "0009.0001.0014" &lt; "0010.0000.0007" because the second
    ''' characters '0' and '1' decide. The gates are not listed in ascending order, so the order in
    ''' the code decides which step runs first. Returns True only after every step has run.
    ''' </summary>
    Public Overridable Function Convert() As Boolean Implements SolveTia.Interfaces.IConvert.Convert
        Try
            ' Each of the six default-form blocks below reuses rs and closes it before the next
            ' block opens it.
            Dim rs As New SolveTia.Recordset
            ' Reads the stored version here and is reopened as an updatable recordset near the end
            ' to write CurVersion.
            Dim rsUpdate As New SolveTia.Recordset
            Dim design As New clsDesignInvoice
            Dim fms As New DesignDefaultForms
            iArea = 1
            ' The SQL controllers used later (properties, purchase orders, report filters, users,
            ' mobile properties) take their connection from this shared member, so it must be
            ' assigned before any of them run.
            SolveTia.SQLControllers.SQLControllerBase.Conn = m_Conn
            With rsUpdate
                ' A forward-only, read-only cursor is enough here because this read does not
                ' change the row.
                .Open("SELECT [Version] FROM [Setup]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                ' Only the first Setup row is read. With no row, OldVersion is left unset and is
                ' compared as an empty string, so the next check rejects the database.
                If .EOF = False Then
                    OldVersion = .Fields("version").Value
                End If
                .Close()
            End With
            iArea = 2
            ' Databases below 9.0.0 are refused before any change is made, so they are left
            ' exactly as they were.
            If OldVersion < "0009.0000.0000" Then
                m_szError = "Your software must be at version 9.1 before you can convert.  Please obtain version 9.1 from melleLor and apply it before installing this version." & vbCrLf & vbCrLf & "The database you are attempting to open is currently at version " & OldVersion
                RaiseEvent ErrorResultsEvent(m_szError)
                Return False
            End If
            Dim recSQLVersion As New SolveTia.Recordset
            ' The server reports a dotted product version such as "10.50.1600.1", and its first
            ' segment is the major release.
            recSQLVersion.Open("SELECT SERVERPROPERTY('productversion') AS SQLVersion", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If recSQLVersion.EOF = False Then
                Dim strVersion As String = recSQLVersion.Fields("SQLVersion").Value
                Dim strSplit() As String = strVersion.Split("."c)
                ' Val of the first segment decides. "8.00.2039" gives 8 and is refused;
                ' "9.00.1399.06" gives 9 and passes. When the query returns no row, this check is
                ' skipped.
                If Val(strSplit(0)) < 9 Then
                    recSQLVersion.Close()
                    m_szError = "The version of SQL Server you are using is no longer supported.  Please contact support to upgrade your SQL Server."
                    RaiseEvent ErrorResultsEvent(m_szError)
                    Return False
                End If
            End If
            recSQLVersion.Close()
            iArea = 3
            RaiseEvent PrepareMeterEvent()
            ' Waits two seconds after asking the host to prepare its meter, before any conversion
            ' work starts.
            System.Threading.Thread.Sleep(2000)
            iArea = 4
            RaiseEvent SetMeterLabelEvent("Converting database... ")
            ' Keeps the caller's timeout so it can be restored after the long schema conversion
            ' and bulk updates, which all run under the raised value.
            Dim lCommandTimeout As Integer = m_Conn.CommandTimeout
            m_Conn.CommandTimeout = 30000
            objConv = New DBConvert

            ' An Init failure stops the conversion before any schema change. The message is
            ' generic because Init reports only a Boolean.
            If objConv.Init(m_Conn, m_SQLConn, ClusteredRequired) = False Then
                RaiseEvent CloseMeterEvent()
                m_szError = "Could not convert"
                RaiseEvent ErrorResultsEvent(m_szError)
                Return False
            End If
            ' Exceptions from the schema pass are caught here, so their own message reaches the
            ' host without an area number or stack trace.
            Try
                objConv.Convert()
            Catch ex As Exception
                m_szError = ex.Message
                RaiseEvent ErrorResultsEvent(m_szError)
                Return False
            End Try
            iArea = 5
            ' Schema work is finished, and the meter is parked at 99 while the default forms are
            ' checked.
            RaiseEvent DrawMeterEvent(99)
            ' Each of the six blocks below inserts a default form only when no row with that name
            ' exists, so rerunning the conversion never duplicates or overwrites an existing form.
            ' The layout is built in memory, saved to INV.TMP in the application data folder, and
            ' that file is copied into the InvData column. Every block reuses the same temp file.
            With rs
                .Open("SELECT * FROM Forms WHERE FormName = 'Normal Check'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If .EOF Then
                    .AddNew()
                    .Fields("FormType").Value = 3
                    .Fields("FormName").Value = "Normal Check"
                    .Fields("InvType").Value = 0
                    .Fields("MemoText").Value = ""
                    .Fields("Default").Value = 0
                    .Fields("PackList").Value = 0
                    .Fields("Priority").Value = 1
                    .Fields("Inactive").Value = 0
                    ' Resets the shared designer, so elements from the previous default form do
                    ' not carry into this one.
                    design.ClearForm()
                    fms.CreateDefaultCheck(design)
                    design.Save(ApplicationDataPath() & "\INV.TMP")
                    WriteImage(.Fields("InvData"), ApplicationDataPath() & "\INV.TMP")
                    ' Stores the designer's version with the form so it matches the layout just
                    ' written.
                    .Fields("version").Value = design.Version
                    .Update()
                End If
                .Close()
            End With
            iArea = 6
            With rs
                .Open("SELECT * FROM Forms WHERE FormName = 'Payables Check'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If .EOF Then
                    .AddNew()
                    .Fields("FormType").Value = 3
                    .Fields("FormName").Value = "Payables Check"
                    .Fields("InvType").Value = 0
                    .Fields("MemoText").Value = ""
                    .Fields("Default").Value = 0
                    .Fields("PackList").Value = 0
                    .Fields("Priority").Value = 1
                    .Fields("Inactive").Value = 0
                    design.ClearForm()
                    fms.CreateDefaultPayablesCheck(design)
                    design.Save(ApplicationDataPath() & "\INV.TMP")
                    WriteImage(.Fields("InvData"), ApplicationDataPath() & "\INV.TMP")
                    .Fields("version").Value = design.Version
                    .Update()
                End If
                .Close()
            End With
            iArea = 7
            With rs
                .Open("SELECT * FROM Forms WHERE FormName = 'Payroll Check'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If .EOF Then
                    .AddNew()
                    .Fields("FormType").Value = 3
                    .Fields("FormName").Value = "Payroll Check"
                    .Fields("InvType").Value = 0
                    .Fields("MemoText").Value = ""
                    .Fields("Default").Value = 0
                    .Fields("PackList").Value = 0
                    .Fields("Priority").Value = 1
                    .Fields("Inactive").Value = 0
                    design.ClearForm()
                    fms.CreateDefaultPayrollCheck(design)
                    design.Save(ApplicationDataPath() & "\INV.TMP")
                    WriteImage(.Fields("InvData"), ApplicationDataPath() & "\INV.TMP")
                    .Fields("version").Value = design.Version
                    .Update()
                End If
                .Close()
            End With
            iArea = 8
            With rs
                .Open("SELECT * FROM Forms WHERE FormName = 'Payroll Check Stub'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If .EOF Then
                    .AddNew()
                    .Fields("FormType").Value = 3
                    .Fields("FormName").Value = "Payroll Check Stub"
                    .Fields("InvType").Value = 0
                    .Fields("MemoText").Value = ""
                    .Fields("Default").Value = 0
                    .Fields("PackList").Value = 0
                    .Fields("Priority").Value = 1
                    .Fields("Inactive").Value = 0
                    design.ClearForm()
                    fms.CreateDefaultPayrollCheckStub(design)
                    design.Save(ApplicationDataPath() & "\INV.TMP")
                    WriteImage(.Fields("InvData"), ApplicationDataPath() & "\INV.TMP")
                    .Fields("version").Value = design.Version
                    .Update()
                End If
                .Close()
            End With
            iArea = 9
            With rs
                .Open("SELECT * FROM Forms WHERE FormName = 'Deposit'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If .EOF Then
                    .AddNew()
                    .Fields("FormType").Value = 5
                    .Fields("FormName").Value = "Deposit"
                    .Fields("InvType").Value = 0
                    .Fields("MemoText").Value = ""
                    .Fields("Default").Value = 0
                    .Fields("PackList").Value = 0
                    .Fields("Priority").Value = 1
                    .Fields("Inactive").Value = 0
                    design.ClearForm()
                    fms.CreateDefaultDepositTicket(design)
                    design.Save(ApplicationDataPath() & "\INV.TMP")
                    WriteImage(.Fields("InvData"), ApplicationDataPath() & "\INV.TMP")
                    .Fields("version").Value = design.Version
                    .Update()
                End If
                .Close()
            End With
            iArea = 10
            With rs
                .Open("SELECT * FROM Forms WHERE FormName = 'Dispatch'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If .EOF Then
                    .AddNew()
                    ' This block takes its form type from the enum instead of a literal number
                    ' like the other blocks.
                    .Fields("FormType").Value = ICustomForms.CustomFormType.eDispatch
                    .Fields("FormName").Value = "Dispatch"
                    .Fields("InvType").Value = 0
                    .Fields("MemoText").Value = ""
                    .Fields("Default").Value = 0
                    .Fields("PackList").Value = 0
                    .Fields("Priority").Value = 1
                    .Fields("Inactive").Value = 0
                    design.ClearForm()
                    fms.CreateDefaultDispatch(design)
                    design.Save(ApplicationDataPath() & "\INV.TMP")
                    WriteImage(.Fields("InvData"), ApplicationDataPath() & "\INV.TMP")
                    .Fields("version").Value = design.Version
                    .Update()
                End If
                .Close()
            End With

            iArea = 11
            ' Paid-off flags are skipped when the connection string contains "Jet".
            ' SetPaidOffFlags builds its query with CAST and NUMERIC.
            If OldVersion < "0009.0001.0014" Then
                If InStr(m_Conn.ConnectionString, "Jet") = 0 Then
                    SetPaidOffFlags()
                End If
            End If
            iArea = 12
            If OldVersion < "0009.0000.0037" Then
                RaiseEvent SetMeterLabelEvent("Analyzing inventory cost... ")
                ' Covers 36 part-number slices, the digits 0-9 and then the letters A-Z, each
                ' adding 2.77 to the meter. After the first slice Int(2.77) draws 2, and after the
                ' last 36 × 2.77 = 99.72 draws 99.
                Dim meter As Single = 0
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("0")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))

                FixNegativeCost("1")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("2")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("3")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("4")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("5")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("6")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("7")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("8")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("9")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("A")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("B")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("C")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("D")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("E")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("F")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("G")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("H")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("I")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("J")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("K")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("L")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("M")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("N")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("O")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("P")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("Q")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("R")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("S")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("T")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("U")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("V")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("W")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("X")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("Y")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
                FixNegativeCost("Z")
                meter += 2.77
                RaiseEvent DrawMeterEvent(Int(meter))
            End If
            iArea = 13
            If OldVersion < "0009.0001.0043" Then
                ' Overwrites ShortDesc on every item with the first 50 characters of Desc,
                ' whatever ShortDesc held before.
                m_Conn.Execute("UPDATE Inven SET ShortDesc = SUBSTRING([Desc],1,50)")
            End If
            iArea = 14
            If OldVersion < "0010.0000.0007" Then
                Dim rsAttach As New SolveTia.Recordset
                ' A static, optimistic cursor is opened so rows can be edited in place while the
                ' loop walks them.
                rsAttach.Open("SELECT AgrmtNo FROM DocAttach WHERE AgrmtNo <> ''", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                While rsAttach.EOF = False
                    Dim szAgrmtNo As String = rsAttach.Fields("AgrmtNo").Value
                    ' Only seven-character numeric agreement numbers are rewritten. "0001234"
                    ' gives Val 1234 and then "01234". A value above 99999, such as "1234567",
                    ' keeps all its digits because the format pads but never truncates.
                    If Len(szAgrmtNo) = 7 And IsNumeric(szAgrmtNo) Then
                        rsAttach.Edit()
                        szAgrmtNo = Format(Val(szAgrmtNo), "00000")
                        rsAttach.Fields("AgrmtNo").Value = szAgrmtNo
                        rsAttach.Update()
                    End If
                    rsAttach.MoveNext()
                End While
                rsAttach.Close()
            End If
            iArea = 15
            If OldVersion < "0010.0001.0002" Then
                ' Must run before the 0010.0001.0005 block, which looks up the HIST item that
                ' AddDefaultBillingCodes creates when it is missing.
                AddDefaultBillingCodes()
            End If
            iArea = 16
            If OldVersion < "0010.0001.0005" Then
                ' Looks up the item ID for part HIST, stores it as the dispatch notes item in
                ' Setup, and disposes the relational helper once the lookup is done.
                Dim JrnalRelName As IJournalRelationalNameValue = New JournalRelationalNameValue
                JrnalRelName.SetConnection(m_Conn, "Convert")
                Dim ItemID As String = JrnalRelName.IDFromPart("HIST")
                m_Conn.Execute("UPDATE [Setup] SET DispatchNotesItem = '" & modADOLib.SQLStr(ItemID) & "'")
                JrnalRelName.Dispose()
            End If
            iArea = 17
            If OldVersion < "0010.0001.0006" Then
                m_Conn.Execute("UPDATE [Setup] SET DescDraw = 'DESC'")
            End If
            iArea = 18
            If OldVersion < "0010.0001.0018" Then
                PrioritizeDefaultInvoiceForm()
            End If
            iArea = 19
            If OldVersion < "0010.0001.0028" Then
                UpdateDispatchTicket()
            End If
            iArea = 20
            If OldVersion < "0010.0001.0031" Then
                ' Every sale with a positive BillAmount gets quote status 100, replacing whatever
                ' status it had.
                m_Conn.Execute("UPDATE Sales SET QuoteStatus = " & (100).ToString & " WHERE BillAmount > 0")
            End If
            ' No area marker is set from here until FillCustomerNames finishes, so a failure in
            ' any of these gated steps is reported as area 20.
            If OldVersion < "0010.0001.0084" Then
                BuildDispatchTypeList()
            End If
            If OldVersion < "0011.0001.0004" Then
                BuildPriorityList()
            End If
            If OldVersion < "0011.0001.0000" Then
                UpdateAgreementSchedules()
            End If
            If OldVersion < "0011.0001.0014" Then
                BuildShipViaList()
                BuildCreditRatingList()
            End If
            If OldVersion < "0011.0001.0016" Then
                m_Conn.Execute("UPDATE Setup SET QBWizardCompleted = -1")
            End If
            If OldVersion < "0011.0001.0045" Then
                UpdateCreditCardServiceSetting()
            End If
            If OldVersion < "0011.0001.0059" Then
                m_Conn.Execute("UPDATE DispUser SET PosBottomSplit = 0")
            End If
            If OldVersion < "0011.0001.0113" Then
                m_Conn.Execute("UPDATE Location SET ReceivesNotifications = -1")
            End If
            If OldVersion < "0011.0001.0130" Then
                FixDispatchTimeValues()
            End If
            If OldVersion < "0012.0000.0091" Then
                m_Conn.Execute("UPDATE SalesLed SET Accepted = -1")
            End If

            ' The next five calls are not gated by OldVersion and run on every conversion.
            ' AutoSelectNewSecurityOptions makes its own version check inside.
            RaiseEvent SetMeterLabelEvent("Performing Cleanup.... ")
            FillCustomerNames()
            iArea = 21
            ' Deletes only tasks whose Task value is the empty string.
            m_Conn.Execute("DELETE FROM Task WHERE Task = ''")
            ClearUnusedClarkParts()

            iArea = 22
            ConvertPrepayMethods()

            AutoSelectNewSecurityOptions()

            ' Makes Credit the auto-apply payment method only when a payment method named Credit
            ' exists.
            If OldVersion < "0012.0000.0092" Then
                Dim rsPayMeth As New SolveTia.Recordset
                rsPayMeth.Open("SELECT * From PayMethd WHERE PayMethod = 'Credit'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If rsPayMeth.EOF = False Then
                    m_Conn.Execute("UPDATE Setup SET AutoApplyPayMethod = 'Credit'")
                End If
                rsPayMeth.Close()
            End If


            If OldVersion < "0013.0000.0011" Then
                ' Copies the six rates of each sale's tax code into the sale. The outer WHERE
                ' skips sales whose TaxCode matches no TaxCodes row, which the subqueries would
                ' otherwise set to NULL.
                m_Conn.Execute("UPDATE Sales SET TaxRate1 = (SELECT Rate1 FROM TaxCodes WHERE Code = Sales.TaxCode), TaxRate2 = (SELECT Rate2 FROM TaxCodes WHERE Code = Sales.TaxCode), TaxRate3 = (SELECT Rate3 FROM TaxCodes WHERE Code = Sales.TaxCode), TaxRate4 = (SELECT Rate4 FROM TaxCodes WHERE Code = Sales.TaxCode), TaxRate5 = (SELECT Rate5 FROM TaxCodes WHERE Code = Sales.TaxCode), TaxRate6 = (SELECT Rate6 FROM TaxCodes WHERE Code = Sales.TaxCode) WHERE (SELECT Code FROM TaxCodes WHERE Code = Sales.TaxCode) IS NOT NULL")
            End If
            If OldVersion < "0013.0000.0041" Then
                Prepare1099()
            End If
            ' Later gated steps still see OldVersion in memory. If one of them fails after the
            ' write, a rerun reads the new version from Setup and skips it.
            If DontUpdateVersion = False Then
                With rsUpdate
                    .Open("SELECT [Version] FROM [Setup]", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If .EOF = False Then
                        ' Only the first Setup row is updated.
                        .Edit()
                        .Fields("version").Value = CurVersion
                        .Update()
                    End If
                    .Close()
                End With
            End If
            iArea = 23
            ' Runs on every conversion and gives location 00001 to any sale with an empty LocNo.
            m_Conn.Execute("UPDATE Sales SET LocNo = '00001' WHERE LocNo = ''")
            iArea = 24
            ' Fills empty location names from the joined customer's first and last name, trimmed
            ' and cut to 50 characters. The LocName filter is placed in the join condition, not in
            ' a WHERE clause.
            m_Conn.Execute("UPDATE Location Set Location.LocName = LEFT(LTRIM(Customer.Firstname + ' ' + Customer.Lastname), 50) FROM Location Join Customer on Location.CustNo = Customer.CustNo and Location.LocName = ''")

            ' Reasserts the shared controller connection and loads the properties into the base
            ' class, so the controller calls below work against the converted database.
            SolveTia.SQLControllers.SQLControllerBase.Conn = m_Conn
            SolveTia.ESCBase.ESCBase.Properties = SolveTia.SQLControllers.PropertiesController.Load()
            ' Runs on every conversion, not gated by version.
            SolveTia.SQLControllers.PurchaseOrderController.UpdateDatesToPeriods()

            If OldVersion < "0013.0000.0076" Then
                Dim rsUpdateReports As New SolveTia.Recordset
                rsUpdateReports.Open("SELECT * FROM RptFilter ORDER BY ReportName", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                While rsUpdateReports.EOF = False
                    Try
                        ' When a report in RptFilter cannot be loaded, or any other error occurs,
                        ' the error is swallowed and the loop moves on to the next report name.
                        Dim filter As SolveTia.Models.ReportFilterModel = SolveTia.SQLControllers.ReportFilterController.Load(rsUpdateReports.Fields("ReportName").Value)
                        For Each Field As SolveTia.Models.ViewField In filter.Filters
                            ' Every filter field of type 38 becomes type 57, and the whole filter
                            ' is saved once for each matching field.
                            If Field.FieldType = 38 Then
                                Field.FieldType = 57
                                SolveTia.SQLControllers.ReportFilterController.Save(filter)
                            End If
                        Next
                    Catch rnfex As SolveTia.Exceptions.ESCRecordNotFoundException
                    Catch ex As Exception
                    End Try
                    rsUpdateReports.MoveNext()
                End While
                rsUpdateReports.Close()
            End If

            ' These three security steps run in version order, so a database older than
            ' 0014.0000.0006 gets all three: the privilege renames, the grants based on old
            ' settings, then the Mobile Laptop rename.
            If OldVersion < "0014.0000.0006" Then
                UpdateSecuritySettings()
            End If

            If OldVersion < "0014.0000.0008" Then
                ConvertPriorSecuritySettings()
            End If

            If OldVersion < "0014.0000.0010" Then
                UpdateSecuritySettings2()
            End If

            If OldVersion < "0014.0000.0020" Then
                UpdateViews()
            End If

            If OldVersion < "0014.0001.0006" Then
                m_Conn.Execute("UPDATE [Setup] SET LegacyMode = -1")
            End If

            iArea = 25
            RaiseEvent CloseMeterEvent()
            ' The saved timeout is restored only on this success path.
            m_Conn.CommandTimeout = lCommandTimeout
            RaiseEvent SuccessEvent()
            Return True
        Catch ex As Exception
            RaiseEvent CloseMeterEvent()
            ' The error text joins the message, the area marker and the stack trace, so a
            ' DocAttach failure reads as the message, then 14, then the trace.
            m_szError = ex.Message & " " & iArea.ToString & " " & ex.StackTrace
            RaiseEvent ErrorResultsEvent(m_szError)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a report category for eleven view groups. UpdateGroup stores each non-system view
    ''' through ReportViewController.Add as it builds them. The non-system views are then removed
    ''' from this in-memory copy, and the remainder is serialized to XML and printed only to the
    ''' debug output; the serialized text is not stored.
    ''' </summary>
    Private Sub UpdateViews()
        Dim srcGroupList As New SolveTia.Models.ReportCategoryModel
        srcGroupList.Name = "Views"

        srcGroupList.Reports.Add(UpdateGroup(SolveTia.Models.ViewStructure.ViewGroupEnum.CustomerLocation))
        srcGroupList.Reports.Add(UpdateGroup(SolveTia.Models.ViewStructure.ViewGroupEnum.Invoice))
        srcGroupList.Reports.Add(UpdateGroup(SolveTia.Models.ViewStructure.ViewGroupEnum.Dispatch))
        srcGroupList.Reports.Add(UpdateGroup(SolveTia.Models.ViewStructure.ViewGroupEnum.EquipAtt))
        srcGroupList.Reports.Add(UpdateGroup(SolveTia.Models.ViewStructure.ViewGroupEnum.Agreement))
        srcGroupList.Reports.Add(UpdateGroup(SolveTia.Models.ViewStructure.ViewGroupEnum.PO))
        srcGroupList.Reports.Add(UpdateGroup(SolveTia.Models.ViewStructure.ViewGroupEnum.Vendor))
        srcGroupList.Reports.Add(UpdateGroup(SolveTia.Models.ViewStructure.ViewGroupEnum.Job))
        srcGroupList.Reports.Add(UpdateGroup(SolveTia.Models.ViewStructure.ViewGroupEnum.Inven))
        srcGroupList.Reports.Add(UpdateGroup(SolveTia.Models.ViewStructure.ViewGroupEnum.Quote))
        srcGroupList.Reports.Add(UpdateGroup(SolveTia.Models.ViewStructure.ViewGroupEnum.GeneralJournal))
        Dim xml As String
        For Each report As SolveTia.Models.ReportModel In srcGroupList.Reports
            ' ToArray takes a snapshot, so views can be removed from report.Views while the loop
            ' runs.
            For Each rptView As SolveTia.Models.ReportViewModel In report.Views.ToArray
                If rptView.SystemView = False Then
                    report.Views.Remove(rptView)
                End If
            Next
        Next
        xml = SolveTia.SerializeObject.SerializeXML(srcGroupList)
        Debug.Print(xml)
        Debug.Print("")
    End Sub

    ''' <summary>
    ''' Maps one view group to a report model with a fixed name, report ID and view type. A group
    ''' that is not listed keeps the model's defaults. The group's default views come first and its
    ''' user-defined views after, each converted by ConvertView, and each non-system view is added
    ''' to the database.
    ''' </summary>
    Private Function UpdateGroup(ByVal Value As SolveTia.Models.ViewStructure.ViewGroupEnum) As SolveTia.Models.ReportModel
        Dim report As New SolveTia.Models.ReportModel
        report.Type = SolveTia.Models.ReportModel.TypeEnum.View
        Select Case Value
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Agreement
                report.Name = "Agreements"
                report.ReportID = "839BF111-11B4-4C24-BCB1-AE1230979EE0"
                report.ViewType = SolveTia.Models.BaseModel.SchemaValueEnum.ViewListAgreements

            Case SolveTia.Models.ViewStructure.ViewGroupEnum.CustomerLocation
                report.Name = "Customers"
                report.ReportID = "77F6BF9D-1755-4455-8DB2-764E5AAA10AC"
                report.ViewType = SolveTia.Models.BaseModel.SchemaValueEnum.ViewListCustomerLocations

            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Dispatch
                report.Name = "Dispatches"
                report.ReportID = "112F7688-CBE4-47E2-A33E-F6C7FFA6AA33"
                report.ViewType = SolveTia.Models.BaseModel.SchemaValueEnum.ViewListDispatches

            Case SolveTia.Models.ViewStructure.ViewGroupEnum.EquipAtt
                report.Name = "Equipment"
                report.ReportID = "09FCD87D-FCA3-49B8-839D-C6729AF8DCAA"
                report.ViewType = SolveTia.Models.BaseModel.SchemaValueEnum.ViewListEquipment

            Case SolveTia.Models.ViewStructure.ViewGroupEnum.GeneralJournal
                report.Name = "General Journal"
                report.ReportID = "0D248716-CCA4-47AE-A8A5-BC6714C3F38A"
                report.ViewType = SolveTia.Models.BaseModel.SchemaValueEnum.ViewListGeneralJournal

            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Inven
                report.Name = "Items"
                report.ReportID = "0F7FEFB3-5ADA-4F8F-8F25-FD7325202003"
                report.ViewType = SolveTia.Models.BaseModel.SchemaValueEnum.ViewListItems

            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Invoice
                report.Name = "Invoices"
                report.ReportID = "FD910303-2BFD-4DFE-9C91-42CEAE1C2E34"
                report.ViewType = SolveTia.Models.BaseModel.SchemaValueEnum.ViewListInvoices

            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Job
                report.Name = "Jobs"
                report.ReportID = "868A4868-A165-4A6D-A899-247D607EBACD"
                report.ViewType = SolveTia.Models.BaseModel.SchemaValueEnum.ViewListJobs

            Case SolveTia.Models.ViewStructure.ViewGroupEnum.PO
                report.Name = "Purchase Orders"
                report.ReportID = "8293BC95-5935-4D31-B0C4-55B7E4BDA5FA"
                report.ViewType = SolveTia.Models.BaseModel.SchemaValueEnum.ViewListPurchaseOrders

            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Quote
                report.Name = "Quotes"
                report.ReportID = "6CEE39FA-4D47-4848-AD9D-A323F3B4DD6C"
                report.ViewType = SolveTia.Models.BaseModel.SchemaValueEnum.ViewListQuotes

            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Vendor
                report.Name = "Vendors"
                report.ReportID = "74A25B4E-3554-4909-AF70-664C3651B61E"
                report.ViewType = SolveTia.Models.BaseModel.SchemaValueEnum.ViewListVendorLocations

        End Select

        ' InitGroup supplies the views, taken from this group's embedded XML when that resource
        ' exists.
        Dim srcGroup As ViewGroup = InitGroup(Value)

        For Each view As ListViewStructure In srcGroup.DefaultViews
            Dim rptView As SolveTia.Models.ReportViewModel = ConvertView(report, view)
            report.Views.Add(rptView)
        Next

        For Each view As ListViewStructure In srcGroup.UserDefinedViews
            Dim rptView As SolveTia.Models.ReportViewModel = ConvertView(report, view)
            report.Views.Add(rptView)
        Next

        For Each View As SolveTia.Models.ReportViewModel In report.Views
            ' An Add that throws is skipped, so the remaining views of the group are still stored.
            Try
                If View.SystemView = False Then
                    SolveTia.SQLControllers.ReportViewController.Add(View)
                End If
            Catch ex As Exception
            End Try
        Next
        Return report
    End Function

    ''' <summary>
    ''' Turns one stored list view into a report view. Its view type sets the system and private
    ''' flags, each field with a FilterFrom value becomes a filter, and each visible field becomes a
    ''' custom column. The DataType derived from the field's .NET type feeds both the filter and the
    ''' column.
    ''' </summary>
    Private Function ConvertView(ByVal report As SolveTia.Models.ReportModel, ByVal view As ListViewStructure) As SolveTia.Models.ReportViewModel
        Dim rptView As New SolveTia.Models.ReportViewModel
        rptView.ReportID = report.ReportID
        rptView.ViewID = view.ID
        rptView.Name = view.Name
        rptView.UserName = view.User
        ' A view type outside these three cases leaves both flags at the model's defaults.
        Select Case view.ViewType
            Case SolveTia.Models.ViewStructure.ViewTypeEnum.System
                rptView.SystemView = True
                rptView.PrivateView = False
            Case SolveTia.Models.ViewStructure.ViewTypeEnum.Public
                rptView.SystemView = False
                rptView.PrivateView = False
            Case SolveTia.Models.ViewStructure.ViewTypeEnum.Private
                rptView.SystemView = False
                rptView.PrivateView = True
        End Select

        For Each Field As SolveTia.Models.ViewField In view.Items
            ' A field whose .NET type is not one of the five below stays Text.
            Dim DataType As SolveTia.Models.ReportViewFilterModel.DataTypeEnum = SolveTia.Models.ReportViewFilterModel.DataTypeEnum.Text
            Select Case Field.DataType
                Case GetType(System.Double)
                    DataType = SolveTia.Models.ReportViewFilterModel.DataTypeEnum.Decimal
                Case GetType(System.Int32)
                    DataType = SolveTia.Models.ReportViewFilterModel.DataTypeEnum.Number
                Case GetType(System.DateTime)
                    DataType = SolveTia.Models.ReportViewFilterModel.DataTypeEnum.Date
                Case GetType(String)
                    DataType = SolveTia.Models.ReportViewFilterModel.DataTypeEnum.Text
                Case GetType(Boolean)
                    DataType = SolveTia.Models.ReportViewFilterModel.DataTypeEnum.Boolean
            End Select
            ' A field without a FilterFrom value gets no filter, whatever its FilterTo holds.
            If String.IsNullOrEmpty(Field.FilterFrom) = False Then
                Dim Filter As New SolveTia.Models.ReportViewFilterModel
                Filter.Caption = Field.Caption
                Filter.FieldName = Field.Name
                Filter.FieldType = Field.FieldType
                Filter.DataType = DataType
                If DataType = SolveTia.Models.ReportViewFilterModel.DataTypeEnum.Date Then
                    ' Date filters keep only a macro. Text outside these sixteen phrases leaves
                    ' FilterDateMacro unset and sets no bounds.
                    Select Case Field.FilterFrom
                        Case "Today"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.Today
                        Case "Yesterday"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.Yesterday
                        Case "Tomorrow"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.Tomorrow
                        Case "This Week"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.ThisWeek
                        Case "This Week-to-date"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.ThisWeekToDate
                        Case "This Month"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.ThisMonth
                        Case "This Month-to-date"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.ThisMonthToDate
                        Case "This Year"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.ThisYear
                        Case "This Year-to-date"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.ThisYearToDate
                        Case "Next Week"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.NextWeek
                        Case "Next Month"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.NextMonth
                        Case "Last Week"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.LastWeek
                        Case "Last Month"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.LastMonth
                        Case "Last 7 days-to-date"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.Last7DaysToDate
                        Case "Last 15 days-to-date"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.Last15DaysToDate
                        Case "Empty Date"
                            Filter.FilterDateMacro = SolveTia.Models.ReportViewFilterModel.FilterDateMacroEnum.EmptyDate
                    End Select
                ElseIf DataType = SolveTia.Models.ReportViewFilterModel.DataTypeEnum.Boolean Then
                    ' "Yes" becomes "true" and any other text becomes "false". Boolean filters get
                    ' only a lower bound.
                    Select Case Field.FilterFrom
                        Case "Yes"
                            Filter.FilterLowerBound = "true"
                        Case "No"
                            Filter.FilterLowerBound = "false"
                        Case Else
                            Filter.FilterLowerBound = "false"
                    End Select
                Else
                    ' Every other type keeps its raw from and to text as the bounds.
                    Filter.FilterLowerBound = Field.FilterFrom
                    Filter.FilterUpperBound = Field.FilterTo
                End If
                rptView.Filters.Add(Filter)

            End If
            ' A hidden field can still contribute a filter above but does not become a column.
            If Field.Visible Then
                Dim DataField As New SolveTia.Models.ReportViewCustomFieldModel
                DataField.FieldName = Field.Name
                DataField.Group = Field.GroupBy
                DataField.DataType = DataType
                DataField.Width = Field.Width
                ' A summarized field aggregates by sum; any other field keeps the model's default
                ' aggregate.
                If Field.Summarize Then
                    DataField.GroupAggregate = SolveTia.Models.ReportViewCustomFieldModel.GroupAggregateEnum.Sum
                End If
                Select Case Field.SortMethod
                    Case SolveTia.Models.ViewStructure.SortTypesEnum.Ascending
                        DataField.SortDirection = SolveTia.Models.ReportViewCustomFieldModel.SortDirectionEnum.Ascending
                    Case SolveTia.Models.ViewStructure.SortTypesEnum.Descending
                        DataField.SortDirection = SolveTia.Models.ReportViewCustomFieldModel.SortDirectionEnum.Descending
                    Case SolveTia.Models.ViewStructure.SortTypesEnum.None
                        DataField.SortDirection = SolveTia.Models.ReportViewCustomFieldModel.SortDirectionEnum.None
                End Select
                rptView.CustomViewFields.Add(DataField)
            End If

        Next
        Return rptView
    End Function

    ''' <summary>
    ''' Looks for the embedded resource "&lt;name&gt;.xml" for the group. When it is found, it is
    ''' deserialized, stamped with the current logon name and date, and loaded with True. Otherwise
    ''' an empty group is loaded with False. Either way the caller receives a group whose
    ''' DefaultViews and UserDefinedViews can be enumerated.
    ''' </summary>
    Private Function InitGroup(ByVal Value As SolveTia.Models.ViewStructure.ViewGroupEnum) As ViewGroup
        Dim ser As New ViewGroupSerialize
        Dim ResourceName As String = ""
        Select Case Value
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.CustomerLocation
                ResourceName = "ViewListCustomerLocations"
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Job
                ResourceName = "ViewListJobs"
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Dispatch
                ResourceName = "ViewListDispatches"
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.EquipAtt
                ResourceName = "ViewListEquipment"
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Agreement
                ResourceName = "ViewListAgreements"
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.PO
                ResourceName = "ViewListPurchaseOrders"
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Vendor
                ResourceName = "ViewListVendorLocations"
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Inven
                ResourceName = "ViewListItems"
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Invoice
                ResourceName = "ViewListInvoices"
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.Quote
                ResourceName = "ViewListQuotes"
            Case SolveTia.Models.ViewStructure.ViewGroupEnum.GeneralJournal
                ResourceName = "ViewListGeneralJournal"
        End Select
        Dim s As System.IO.Stream = GetEmbeddedFileStream(ResourceName & ".xml")
        If s IsNot Nothing Then
            Dim DefaultList As ViewGroup = ser.Deserialize(s)
            DefaultList.LogonName = SolveTia.ESCBase.ESCBase.LogonName
            DefaultList.LogonDate = SolveTia.ESCBase.ESCBase.LogonDate
            DefaultList.Load(Value, True)
            Return DefaultList
        Else
            Dim DefaultList As New ViewGroup
            DefaultList.Load(Value, False)
            Return DefaultList
        End If
    End Function

    ''' <summary>
    ''' Renames four privileges in UserLed, and the first two statements must run before the third.
    ''' "Login as a mobile user" becomes "Mobile Laptop" before "Login as a Web Mobile user" takes
    ''' over the name "Login as a mobile user". In the reverse order, web mobile users would be
    ''' renamed twice and end as Mobile Laptop.
    ''' </summary>
    Private Sub UpdateSecuritySettings()
        m_Conn.Execute("UPDATE UserLed SET Privilege = 'Mobile Laptop' WHERE Privilege = 'Login as a mobile user'")
        m_Conn.Execute("UPDATE UserLed SET Privilege = 'ESC Front Office' WHERE Privilege = 'Login as a Web Front Office user'")
        m_Conn.Execute("UPDATE UserLed SET Privilege = 'Login as a mobile user' WHERE Privilege = 'Login as a Web Mobile user'")
        m_Conn.Execute("UPDATE UserLed SET Privilege = 'Allow user to edit contacts' WHERE Privilege = 'Allow Editing Contacts'")
    End Sub

    Private Sub UpdateSecuritySettings2()
        ' Convert calls this after UpdateSecuritySettings, so users renamed to Mobile Laptop there
        ' end as "Login as a laptop user".
        m_Conn.Execute("UPDATE UserLed SET Privilege = 'Login as a laptop user' WHERE Privilege = 'Mobile Laptop'")
    End Sub

    ''' <summary>
    ''' For each user other than ADMIN who has a TechID, grants privileges derived from the old
    ''' attached-document privilege and from the mobile properties, plus six fixed ones, and saves
    ''' them through UserController.Modify. Mobile properties are reloaded for every user, and the
    ''' loop pauses half a second after each save, so 20 eligible users take at least ten seconds.
    ''' </summary>
    Private Sub ConvertPriorSecuritySettings()
        Dim Users As List(Of SolveTia.Models.UserModel) = SolveTia.SQLControllers.UserController.List()
        For Each User As SolveTia.Models.UserModel In Users
            If User.User <> "ADMIN" And String.IsNullOrEmpty(User.TechID) = False Then
                ' The list entries are reloaded in full, so the added privileges are merged into
                ' the user's current record before Modify saves it.
                Dim UserRec As SolveTia.Models.UserModel = SolveTia.SQLControllers.UserController.Load(User.User)
                If UserRec.HasPrivilege("Edit Attached Documents") Then
                    UserRec.AddPrivilege("Allow user to attach documents")
                    UserRec.AddPrivilege("Allow user to open documents")
                End If
                Dim Props As SolveTia.Models.MobilePropertiesModel = SolveTia.SQLControllers.MobilePropertiesController.Load()
                If Props.AllowNewDispatch Then
                    UserRec.AddPrivilege("Allow user to create dispatches")
                End If
                If Props.AllowNewCustomer Then
                    UserRec.AddPrivilege("Allow user to create customers")
                End If
                If Props.AllowEditStatusTime Then
                    UserRec.AddPrivilege("Allow user to edit status times")
                End If
                UserRec.AddPrivilege("Allow user to view dispatch history")
                UserRec.AddPrivilege("Allow user to view invoice history")
                UserRec.AddPrivilege("Allow user to view quote history")
                UserRec.AddPrivilege("Allow user to view credit memo history")
                UserRec.AddPrivilege("Allow user to view history entries")
                UserRec.AddPrivilege("Show prices")
                SolveTia.SQLControllers.UserController.Modify(UserRec)
                System.Threading.Thread.Sleep(500)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds Vendor1099Paid from scratch. The table is emptied first. Then every non-voided
    ''' ledger entry of source 300 dated within the last two years, with transaction type 0 or 800,
    ''' whose AccrualLinkEntryID points to a header row also of source 300, is passed to
    ''' Vendor1099PaidController.Record.
    ''' </summary>
    Private Sub Prepare1099()
        RaiseEvent SetMeterLabelEvent("Preparing 1099 Data....")
        m_Conn.Execute("DELETE FROM Vendor1099Paid")
        Dim RS As New SolveTia.Recordset
        Dim dateCheck As DateTime = DateTime.Now.AddYears(-2)
        ' A keyset cursor is used so RecordCount returns the real row count that the meter needs.
        RS.Open("SELECT FinLedger.EntryID FROM FinLedger INNER JOIN FinLedger AS BillHeader ON FinLedger.AccrualLinkEntryID = BillHeader.EntryID AND BillHeader.Source = 300 WHERE FinLedger.Voided = 0 AND FinLedger.TransDate > '" & dateCheck.ToShortDateString & "' AND FinLedger.Source = 300 AND (FinLedger.TransType = 0 OR FinLedger.TransType = 800)", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Dim lCount As Decimal = RS.RecordCount
        Dim lCurrent As Decimal = 0
        While RS.EOF = False
            ' Shows the percent done before the current entry is recorded. With 200 entries, the
            ' 51st draws 50 / 200 × 100 = 25.
            Dim dLCV As Decimal = System.Convert.ToDouble(lCurrent / lCount) * 100
            Dim LCV As Integer = System.Convert.ToInt32(dLCV)
            RaiseEvent DrawMeterEvent(LCV)
            lCurrent += 1
            SolveTia.SQLControllers.Vendor1099PaidController.Record(RS.Fields("EntryID").Value)
            ' Pauses 10 ms per entry, so 3000 entries add 30 seconds.
            System.Threading.Thread.Sleep(10)
            RS.MoveNext()
        End While
        RS.Close()

    End Sub

    ''' <summary>
    ''' Normalizes the four time columns of every DispTech row through StringFormatVB.FormatTime24,
    ''' and writes a row back only when at least one of its values changed.
    ''' </summary>
    Private Sub FixDispatchTimeValues()
        RaiseEvent SetMeterLabelEvent("Checking Dispatches....")
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT Dispatch, DispTime, TimeOn, TimeOff, TPromTime FROM DispTech ORDER BY Dispatch", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Dim meter As Double = 0
        Dim counter As Double = rs.RecordCount
        Dim counter100 As Integer = 0
        While rs.EOF = False
            counter100 += 1
            ' The meter is drawn every 200 rows. With 1000 rows, the first draw happens on the
            ' 200th row while meter is 199, giving 19.9 percent.
            If counter100 = 200 Then
                Dim value As Double = meter / counter * 100
                RaiseEvent DrawMeterEvent(value)
                counter100 = 0
            End If
            Dim DispTime As String = StringFormatVB.FormatTime24(rs.Fields("DispTime").Value)
            Dim TimeOff As String = StringFormatVB.FormatTime24(rs.Fields("TimeOff").Value)
            Dim TPromTime As String = StringFormatVB.FormatTime24(rs.Fields("TPromTime").Value)
            Dim TimeOn As String = StringFormatVB.FormatTime24(rs.Fields("TimeOn").Value)
            ' Compares the normalized text with the stored values, so rows already in that format
            ' are not rewritten.
            If DispTime <> rs.Fields("DispTime").Value Or TimeOn <> rs.Fields("TimeOn").Value Or TimeOff <> rs.Fields("TimeOff").Value Or TPromTime <> rs.Fields("TPromTime").Value Then
                rs.Edit()
                rs.Fields("DispTime").Value = DispTime
                rs.Fields("TimeOn").Value = TimeOn
                rs.Fields("TimeOff").Value = TimeOff
                rs.Fields("TPromTime").Value = TPromTime
                rs.Update()
            End If
            rs.MoveNext()
            meter += 1
        End While
        rs.Close()
    End Sub

    ''' <summary>
    ''' For databases older than 0011.0001.0096, grants each list privilege to users who already
    ''' hold the matching entry privilege; for example, a user with "Setup Jobs" gains "Job List".
    ''' User names come from Users. Privileges come from a DataView over all UserLed rows, loaded
    ''' once and filtered for each user and privilege.
    ''' </summary>
    Private Sub AutoSelectNewSecurityOptions()
        'list users and privileges
        Dim Users As New SolveTia.Recordset
        Users.Open("SELECT [User] FROM [Users] ORDER BY [User]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim ListOfUsers As New List(Of String)
        While Users.EOF = False
            ListOfUsers.Add(Users.Fields("User").Value)
            Users.MoveNext()
        End While
        Users.Close()

        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT * FROM UserLed ORDER BY User, Privilege", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim dt As New DataTable
        dt = rs.Dataview.Table ' the recordset hands its rows over itself
        Dim dv As New DataView(dt)

        ' The recordset is closed before the loop, and all filtering works on the in-memory table.
        rs.Close()

        For Each User As String In ListOfUsers
            ' The version check sits inside the loop, so for newer databases every user is visited
            ' but nothing is granted.
            If OldVersion < "0011.0001.0096" Then
                dv.RowFilter = "[User] = '" & modADOLib.SQLStr(User) & "' and [Privilege] = 'Enter Customers'"
                ' Exactly one matching row is required, so a user whose privilege is stored twice
                ' receives no grant. "Enter Customers" is the only entry privilege that grants two
                ' list privileges.
                If dv.Count = 1 Then
                    AddSecurityOption(User, "Customer/Location List")
                    AddSecurityOption(User, "Equipment List")
                End If

                dv.RowFilter = "[User] = '" & modADOLib.SQLStr(User) & "' and [Privilege] = 'Setup Jobs'"
                If dv.Count = 1 Then
                    AddSecurityOption(User, "Job List")
                End If

                dv.RowFilter = "[User] = '" & modADOLib.SQLStr(User) & "' and [Privilege] = 'Dispatch Entry'"
                If dv.Count = 1 Then
                    AddSecurityOption(User, "Dispatch List")
                End If

                dv.RowFilter = "[User] = '" & modADOLib.SQLStr(User) & "' and [Privilege] = 'Enter Service Agreements'"
                If dv.Count = 1 Then
                    AddSecurityOption(User, "Agreement List")
                End If

                dv.RowFilter = "[User] = '" & modADOLib.SQLStr(User) & "' and [Privilege] = 'Sales Invoicing'"
                If dv.Count = 1 Then
                    AddSecurityOption(User, "Invoice List")
                End If

                dv.RowFilter = "[User] = '" & modADOLib.SQLStr(User) & "' and [Privilege] = 'Enter Vendor Information'"
                If dv.Count = 1 Then
                    AddSecurityOption(User, "Vendor List")
                End If

                dv.RowFilter = "[User] = '" & modADOLib.SQLStr(User) & "' and [Privilege] = 'Inventory Entry'"
                If dv.Count = 1 Then
                    AddSecurityOption(User, "Inventory Part List")
                End If

                dv.RowFilter = "[User] = '" & modADOLib.SQLStr(User) & "' and [Privilege] = 'Enter Purchase Orders'"
                If dv.Count = 1 Then
                    AddSecurityOption(User, "Purchase Order List")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inserts a UserLed row only when the user does not already hold the privilege, so repeated
    ''' grants never duplicate a row. Any error, whether opening or inserting, is ignored and the
    ''' caller continues.
    ''' </summary>
    Private Sub AddSecurityOption(ByVal User As String, ByVal Privilege As String)
        Try
            Dim rs As New SolveTia.Recordset
            rs.Open("SELECT * FROM UserLed WHERE User = '" & modADOLib.SQLStr(User) & "' and [Privilege] = '" & modADOLib.SQLStr(Privilege) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Try
                If rs.EOF Then
                    rs.AddNew()
                    rs.Fields("User").Value = User
                    rs.Fields("Privilege").Value = Privilege
                    rs.Update()
                End If
            Catch ex As Exception
            End Try
            rs.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When the first Setup row holds a non-empty QBMSConnTicket, CCService is set to the enum
    ''' value shown. Len returns a count, and any non-zero count counts as True. Errors, such as
    ''' Setup having no row, are ignored.
    ''' </summary>
    Private Sub UpdateCreditCardServiceSetting()
        Try
            Dim rs As New SolveTia.Recordset
            rs.Open("SELECT CCService, QBMSConnTicket FROM Setup", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Len(rs.Fields("QBMSConnTicket").Value) Then
                rs.Edit()
                rs.Fields("CCService").Value = modCreditCard.CreditCardServiceEnum.Intuit
                rs.Update()
            End If
            rs.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Updates agreement schedules through AgreementBusinessLogic, then loads and resaves every
    ''' service agreement with validation disabled and all save flags. Keys are read into
    ''' AgreementList entries first and the reader is closed, so no listing recordset is open while
    ''' each agreement is loaded and saved. A failed load or an exception shows a message box for
    ''' that agreement, and the loop continues with the next one.
    ''' </summary>
    Private Sub UpdateAgreementSchedules()
        Dim objAgreementBus As New AgreementBusinessLogic
        objAgreementBus.UpdateSASchedule(m_Conn)
        Dim props As New ESCProperties
        props.ConnectionObject = m_Conn
        ' One properties object is loaded once and shared by every Agreement instance below.
        props.Load()
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT CustNo, LocNo, AgrmtNo FROM ServAgr ORDER BY CustNo, LocNo, AgrmtNo", m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        Dim Agreements As New List(Of AgreementList)
        While rs.EOF = False
            Dim AgrEntry As New AgreementList
            AgrEntry.CustNo = rs.Fields("CustNo").Value
            AgrEntry.LocNo = rs.Fields("LocNo").Value
            AgrEntry.Agreement = rs.Fields("AgrmtNo").Value
            Agreements.Add(AgrEntry)
            rs.MoveNext()
        End While
        rs.Close()

        Dim lCounter As Double = 0
        Dim lRecordCount As Double = Agreements.Count
        Dim lMeter As Integer = 0
        RaiseEvent SetMeterLabelEvent("Converting Agreements....")
        For Each AgrItem As AgreementList In Agreements
            lMeter += 1
            ' The label and meter update on every fifth agreement. With 100 agreements, the fifth
            ' shows 96 remaining and draws 4 percent, because lCounter is still 4 at that point.
            If lMeter = 5 Then
                RaiseEvent SetMeterLabelEvent("Converting Agreements.... " & (lRecordCount - lCounter).ToString)
                Dim meter As Double = (lCounter / lRecordCount) * 100
                RaiseEvent DrawMeterEvent(Int(meter))
                lMeter = 0
            End If
            lCounter += 1
            Dim objAgr As New Agreement
            objAgr.SetProperties(props)
            objAgr.DisableValidation = True
            Try
                If objAgr.Load(AgrItem.CustNo, AgrItem.LocNo, AgrItem.Agreement) Then
                    ' Saves under the same customer, location and agreement keys it was loaded
                    ' with.
                    objAgr.Save(AgrItem.CustNo, AgrItem.LocNo, AgrItem.Agreement, False, AgreementBase.SaveFlags.All)
                Else
                    ShowMessageBox("Error converting agreement " & AgrItem.CustNo & " " & AgrItem.LocNo & " " & AgrItem.Agreement & ":" & vbCrLf & objAgr.ErrorDescription, MsgBoxStyle.Critical, "Error")
                End If
            Catch ex As Exception
                ShowMessageBox("Error converting agreement " & AgrItem.CustNo & " " & AgrItem.LocNo & " " & AgrItem.Agreement & ":" & vbCrLf & ex.Message & " " & ex.StackTrace, MsgBoxStyle.Critical, "Error")
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Sets Cost on type 'O' inventory activity rows whose cost is zero to the negated cost of the
    ''' row they reference through RDate, RTime and RCount, matching part, warehouse and serial. A
    ''' reference that matches no row yields NULL from the subquery. The Part range limits one call
    ''' to a single prefix, so "A" covers "A" through "Azzzzzzzzzzzz" in the database's collation.
    ''' Errors are swallowed, so a failing slice leaves its rows unchanged.
    ''' </summary>
    Private Sub FixNegativeCost(ByVal Part As String)
        Try
            m_Conn.Execute("UPDATE InvenAct SET Cost = -(SELECT Cost FROM InvenAct AS InvenAct_1 WHERE InvenAct_1.[Part] = InvenAct.Part and InvenAct_1.WH = InvenAct.WH and InvenAct_1.Serial = InvenAct.Serial and InvenAct_1.[Date] = InvenAct.[RDate] and InvenAct_1.[Time] = InvenAct.[RTime] and InvenAct_1.[Count] = InvenAct.[RCount]) WHERE InvenAct.Part >= '" & modADOLib.SQLStr(Part) & "' and InvenAct.Part <= '" & modADOLib.SQLStr(Part & "zzzzzzzzzzzz") & "' and [Type] = 'O' and Cost = 0")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites every tax code row. NameN becomes the code followed by " Item N" when AcctN is
    ''' non-empty, and is cleared otherwise. For example, Code "ST" with Acct1 set and Acct2 empty
    ''' gives Name1 "ST Item 1" and Name2 "".
    ''' </summary>
    Public Sub ConvertTaxCodeItemNames()
        Dim rsUpdate As New SolveTia.Recordset
        With rsUpdate
            .Open("SELECT * FROM TaxCodes ORDER BY Code", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            While .EOF = False
                .Edit()
                If Len(.Fields("Acct1").Value) > 0 Then
                    .Fields("Name1").Value = .Fields("Code").Value & " Item 1"
                Else
                    .Fields("Name1").Value = ""
                End If
                If Len(.Fields("Acct2").Value) > 0 Then
                    .Fields("Name2").Value = .Fields("Code").Value & " Item 2"
                Else
                    .Fields("Name2").Value = ""
                End If
                If Len(.Fields("Acct3").Value) > 0 Then
                    .Fields("Name3").Value = .Fields("Code").Value & " Item 3"
                Else
                    .Fields("Name3").Value = ""
                End If
                If Len(.Fields("Acct4").Value) > 0 Then
                    .Fields("Name4").Value = .Fields("Code").Value & " Item 4"
                Else
                    .Fields("Name4").Value = ""
                End If
                .Update()
                .MoveNext()
            End While
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Processes only the first Forms row of type 6. Its stored layout is extracted to INV.TMP,
    ''' loaded, passed through CreateDefaultDispatch, saved, and written back together with the
    ''' designer's version.
    ''' </summary>
    Private Sub UpdateDispatchTicket()
        Dim design As New clsDesignInvoice
        Dim fms As New DesignDefaultForms
        Dim rs As New SolveTia.Recordset
        With rs
            .Open("SELECT Version, InvData FROM Forms WHERE FormType = 6", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If .EOF = False Then
                ' Any leftover temp file is deleted first, so the load reads only the layout just
                ' extracted from this row.
                If Dir(ApplicationDataPath() & "\INV.TMP") <> "" Then
                    Kill(ApplicationDataPath() & "\INV.TMP")
                End If
                ReadImage(.Fields("InvData"), ApplicationDataPath() & "\INV.TMP")
                design.LoadForm(ApplicationDataPath() & "\INV.TMP")
                fms.CreateDefaultDispatch(design)
                design.Save(ApplicationDataPath() & "\INV.TMP")
                .Edit()
                WriteImage(.Fields("InvData"), ApplicationDataPath() & "\INV.TMP")
                .Fields("version").Value = design.Version
                .Update()
            End If
            .Close()
        End With
        design.Dispose()
    End Sub

    ''' <summary>
    ''' Marks each PO whose line quantities sum below zero with TransType 1; for example, lines of
    ''' -3 and 1 sum to -2. POs summing to zero or more are left unchanged.
    ''' </summary>
    Public Sub ConvertPOTranType()
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT PO, SUM(Quan) AS TotalQuan FROM POLed GROUP BY PO", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        While rs.EOF = False
            If rs.Fields("TotalQuan").Value < 0 Then
                m_Conn.Execute("UPDATE [PO] SET TransType = 1 WHERE [PO] = '" & modADOLib.SQLStr(rs.Fields("PO").Value) & "'")
            End If
            rs.MoveNext()
        End While
        rs.Close()
    End Sub

    ''' <summary>
    ''' Passes every non-empty card number in CredCard and MobPay through EncryptString.Encrypt and
    ''' stores the result. Values are not checked for earlier encryption, so each call encrypts
    ''' whatever is stored at that moment.
    ''' </summary>
    Public Sub EncryptCreditCards()
        Dim rs As New SolveTia.Recordset
        Dim objEncrypt As New EncryptString
        With rs
            .Open("SELECT * FROM CredCard ORDER BY CustNo", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            While .EOF = False
                If Len(.Fields("Number").Value) > 0 Then
                    .Edit()
                    .Fields("Number").Value = objEncrypt.Encrypt(.Fields("Number").Value)
                    .Update()
                End If
                .MoveNext()
            End While
            .Close()
        End With
        With rs
            .Open("SELECT * FROM MobPay ORDER BY Dispatch", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            While .EOF = False
                If Len(.Fields("CardNum").Value) > 0 Then
                    .Edit()
                    .Fields("CardNum").Value = objEncrypt.Encrypt(.Fields("CardNum").Value)
                    .Update()
                End If
                .MoveNext()
            End While
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Flags each active, non-voided vendor accrual in ViewGeneralJournal as paid off when its
    ''' amount equals the negated sum of the non-voided ledger rows that link to it. Amounts are
    ''' multiplied by 100 and cast to whole numbers, so the match is exact in cents. An accrual of
    ''' 125.50 gives 12550; payments totalling -125.50 give -12550, which is negated to 12550, so
    ''' the row is flagged.
    ''' </summary>
    Public Sub SetPaidOffFlags()
        Dim rs As New SolveTia.Recordset
        Dim Sql As String = "SELECT TransID, EntryID, CAST((Amount * 100) AS NUMERIC(12,0)) as AmountBig, BillReceived, AccrualVendor, Docnum, TransDate, DueDate, DiscountDate, DiscountAmount, VendorFirstName AS FirstName, VendorCompany AS Company, (SELECT CAST(-SUM(Amount * 100) AS NUMERIC(12,0)) AS SumAmount FROM FinLedger WHERE AccrualLinkEntryID = ViewGeneralJournal_1.EntryID and Voided = 0) AS AccrualPaidAmountBig FROM ViewGeneralJournal AS ViewGeneralJournal_1"
        Dim Where As String = "AccrualVendor <> '' and Voided = 0 and Active = -1"
        Sql &= " WHERE " & Where
        Sql &= " ORDER BY VendorCompany, DueDate"
        rs.Open(Sql, m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim dt As New DataTable
        Try
            dt = rs.Dataview.Table ' the recordset hands its rows over itself
        Catch ex As Exception
            ' If the rows cannot be taken from the recordset, the method closes it and returns
            ' without flagging anything.
            rs.Close()
            Return
        End Try
        Dim dv As New DataView(dt)
        ' An accrual with no linked rows gets NULL for AccrualPaidAmountBig and never matches, so
        ' it is not flagged.
        dv.RowFilter = "AmountBig = AccrualPaidAmountBig"
        For Each RowView As DataRowView In dv
            m_Conn.Execute("UPDATE FinLedger SET AccrualPaidOff = -1 WHERE EntryID = '" & modADOLib.SQLStr(RowView("EntryID").ToString()) & "'")
            ' Pauses 5 ms per flagged entry.
            System.Threading.Thread.Sleep(5)
        Next
        rs.Close()
    End Sub

    ''' <summary>
    ''' For each PO of TransType 1, makes positive Received quantities on its lines negative. Lines
    ''' that are already negative or zero are left unchanged.
    ''' </summary>
    Public Sub FixVendorCreditReceivedAmt()
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT PO FROM PO WHERE TransType = 1", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        While rs.EOF = False
            m_Conn.Execute("UPDATE POLed SET [Received] = ([Received] * -1) WHERE PO = '" & modADOLib.SQLStr(rs.Fields("PO").Value) & "' and [Received] > 0")
            rs.MoveNext()
        End While
        rs.Close()
    End Sub

    ''' <summary>
    ''' Convert reaches this only through the BeforeDropUnusedFields handler for Vendor, while the
    ''' address and contact columns still exist on Vendor. Each vendor gets one new VendorLocations
    ''' row with a new GUID as its ListID, copied address, email, phone and fax. The vendor's
    ''' DefaultLocationID is set to that ID, and finally every PO receives its vendor's location ID.
    ''' </summary>
    Public Function ConvertVendorLocations() As Boolean
        Dim rsVendor As New SolveTia.Recordset
        Dim rsVenLoc As New SolveTia.Recordset
        Dim rsUpdate As New SolveTia.Recordset
        Dim lCounter As Integer = 0
        rsVendor.Open("SELECT * FROM Vendor ORDER BY Vendor", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        rsVenLoc.Open("SELECT * FROM VendorLocations", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
            While rsVendor.EOF = False
                Dim ListID As String = System.Guid.NewGuid.ToString
                'Insert the vendor into the VendorLocations table here
                With rsVenLoc
                    .AddNew()
                    ' Records the last step reached so the error text shows where it stopped; for
                    ' example, a failure writing LocCity reports 6.
                    lCounter = 1
                    .Fields("Vendor").Value = rsVendor.Fields("Vendor").Value
                    lCounter = 2
                    .Fields("ListID").Value = ListID
                    lCounter = 3
                    ' Joins first name and company, trims the left side, and cuts the result to
                    ' the column's defined size, so a 50-character column keeps the first 50
                    ' characters.
                    .Fields("LocName").Value = Mid(LTrim(rsVendor.Fields("FirstName").Value & " " & rsVendor.Fields("Company").Value), 1, .Fields("LocName").DefinedSize)
                    lCounter = 4
                    .Fields("LocAdd1").Value = rsVendor.Fields("LocAdd1").Value
                    lCounter = 5
                    .Fields("LocAdd2").Value = rsVendor.Fields("LocAdd2").Value
                    lCounter = 6
                    .Fields("LocCity").Value = rsVendor.Fields("LocCity").Value
                    lCounter = 7
                    .Fields("LocState").Value = rsVendor.Fields("LocState").Value
                    lCounter = 8
                    .Fields("LocZip").Value = rsVendor.Fields("LocZip").Value
                    lCounter = 9
                    .Fields("ContactName1").Value = "Primary"
                    lCounter = 10
                    .Fields("ContactEmail1").Value = rsVendor.Fields("Email").Value
                    lCounter = 11
                    .Fields("Phone1").Value = rsVendor.Fields("Phone1").Value
                    lCounter = 12
                    .Fields("ContactName2").Value = "Fax"
                    lCounter = 13
                    .Fields("Phone2").Value = rsVendor.Fields("Fax").Value
                    lCounter = 14
                    .Update()

                End With
                'Update the vendor record here with the default location ID
                rsVendor.Edit()
                rsVendor.Fields("DefaultLocationID").Value = ListID
                rsVendor.Update()
                rsVendor.MoveNext()
            End While
        Catch ex As Exception
            m_szError = "Error converting vendor location: " & lCounter.ToString & " " & ex.Message
            ' Cancels pending edits on both recordsets before closing them. Rows already saved
            ' stay in place. The method returns False with m_szError set and raises no event.
            If rsVendor.EditMode Then rsVendor.CancelUpdate()
            If rsVenLoc.EditMode Then rsVenLoc.CancelUpdate()
            rsVendor.Close()
            rsVenLoc.Close()
            Return False
        End Try
        rsVendor.Close()
        rsVenLoc.Close()

        ' The WHERE limits the update to POs whose vendor has a VendorLocations row. The
        ' subqueries take that row's ListID, and the loop above inserts one row per vendor.
        m_Conn.Execute("UPDATE PO SET PO.VendorLocID = (SELECT ListID FROM VendorLocations WHERE Vendor = PO.Vendor) WHERE Vendor = (SELECT Vendor FROM VendorLocations WHERE Vendor = PO.Vendor)")
        Return True
    End Function

    ''' <summary>
    ''' Order matters: the shift starts at Phone5, so each value is copied before it is overwritten.
    ''' Starting with Phone2 = Phone1 would spread Phone1 into every slot. Phone1 ends empty, and
    ''' the labels lblPhone1-4 move into Contact2-5 to follow their numbers.
    ''' </summary>
    Public Sub ConvertCustomerPhoneLabels()
        m_Conn.Execute("Update Location SET Phone5 = Phone4")
        m_Conn.Execute("Update Location SET Phone4 = Phone3")
        m_Conn.Execute("Update Location SET Phone3 = Phone2")
        m_Conn.Execute("Update Location SET Phone2 = Phone1")
        m_Conn.Execute("Update Location SET Phone1 = ''")
        m_Conn.Execute("Update Location SET Contact2 = lblPhone1")
        m_Conn.Execute("Update Location SET Contact3 = lblPhone2")
        m_Conn.Execute("Update Location SET Contact4 = lblPhone3")
        m_Conn.Execute("Update Location SET Contact5 = lblPhone4")
    End Sub

    ''' <summary>
    ''' Makes sure four inventory items exist: DESC, HIST, SUB and SA. Each is inserted only when
    ''' its Part is missing, with a new GUID as its ItemID, and existing items are left unchanged.
    ''' </summary>
    Public Sub AddDefaultBillingCodes()
        Dim rs As New SolveTia.Recordset
        With rs
            .Open("SELECT * FROM Inven WHERE Part = 'DESC'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If .EOF Then
                .AddNew()
                .Fields("Part").Value = "DESC"
                .Fields("Type").Value = "B"
                .Fields("BuySellR").Value = 1
                .Fields("SalesType").Value = "O"
                .Fields("ItemID").Value = System.Guid.NewGuid.ToString
                .Update()
            End If
            .Close()
        End With
        With rs
            .Open("SELECT * FROM Inven WHERE Part = 'HIST'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If .EOF Then
                .AddNew()
                .Fields("Part").Value = "HIST"
                .Fields("Type").Value = "P"
                .Fields("BuySellR").Value = 1
                .Fields("ItemID").Value = System.Guid.NewGuid.ToString
                .Update()
            End If
            .Close()
        End With
        With rs
            .Open("SELECT * FROM Inven WHERE Part = 'SUB'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If .EOF Then
                .AddNew()
                .Fields("Part").Value = "SUB"
                .Fields("Desc").Value = "Sub Total"
                .Fields("Type").Value = "B"
                .Fields("BuySellR").Value = 1
                .Fields("SalesType").Value = "O"
                .Fields("ItemID").Value = System.Guid.NewGuid.ToString
                .Fields("Search1").Value = "SUB"
                .Update()
            End If
            .Close()
        End With
        With rs
            .Open("SELECT * FROM Inven WHERE Part = 'SA'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If .EOF Then
                .AddNew()
                .Fields("Part").Value = "SA"
                .Fields("Desc").Value = "Agreement"
                .Fields("Type").Value = "B"
                .Fields("BuySellR").Value = 1
                .Fields("SalesType").Value = "A"
                .Fields("ItemID").Value = System.Guid.NewGuid.ToString
                .Fields("Search1").Value = "AGREE"
                .Update()
            End If
            .Close()
        End With

    End Sub

    ''' <summary>
    ''' Swaps priorities so the default type 0 form holds priority 1. If "B" is the default at
    ''' priority 3 and "A" holds priority 1, B becomes 1 and A becomes 3. Nothing changes when
    ''' either form is missing or both are the same form, and only the first row of each query is
    ''' used.
    ''' </summary>
    Private Sub PrioritizeDefaultInvoiceForm()
        Dim rs As New SolveTia.Recordset
        Dim DefaultForm As String = ""
        Dim PriorityOneForm As String = ""
        Dim OrigDefaultFormOriginalPriority As Integer = 1

        With rs
            .Open("SELECT FormName FROM Forms WHERE [FormType] = 0 AND [Priority] = 1", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rs.EOF = False Then
                PriorityOneForm = .Fields("FormName").Value
            End If
            .Close()
            .Open("SELECT FormName, Priority FROM Forms WHERE [FormType] = 0 AND [Default] = 1", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rs.EOF = False Then
                DefaultForm = .Fields("FormName").Value
                OrigDefaultFormOriginalPriority = .Fields("Priority").Value
            End If
            .Close()
        End With

        If PriorityOneForm.Length > 0 And DefaultForm.Length > 0 Then
            If PriorityOneForm <> DefaultForm Then
                m_Conn.Execute("UPDATE Forms SET Priority = 1 WHERE FormName = '" & modADOLib.SQLStr(DefaultForm) & "'")
                m_Conn.Execute("UPDATE Forms SET Priority = " & OrigDefaultFormOriginalPriority.ToString & " WHERE FormName = '" & modADOLib.SQLStr(PriorityOneForm) & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes Inven items with FR = 'CL' that have no InvenAct rows. Part numbers are collected
    ''' and the recordset closed before any delete runs, with a 30 ms pause after each delete.
    ''' </summary>
    Public Sub ClearUnusedClarkParts()
        Dim Parts As New List(Of String)
        Dim rs As New SolveTia.Recordset
        With rs
            .Open("SELECT Inven.Part FROM Inven LEFT JOIN InvenAct ON Inven.Part = InvenAct.Part WHERE FR = 'CL' and InvenAct.Part is null", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            While .EOF = False
                Parts.Add(rs.Fields("Part").Value)
                .MoveNext()
            End While
            .Close()
        End With
        For Each Part As String In Parts
            m_Conn.Execute("DELETE FROM Inven WHERE Part = '" & modADOLib.SQLStr(Part) & "'")
            System.Threading.Thread.Sleep(30)
        Next
    End Sub

    ''' <summary>
    ''' Maps payment types B, Y and S to A, X and R and marks them inactive. No target code is the
    ''' source of another statement, so the order does not matter and a second run finds nothing to
    ''' change.
    ''' </summary>
    Private Sub ConvertPrepayMethods()
        m_Conn.Execute("UPDATE Paymethd SET [Type] = 'A', [PayMethodInactive] = -1 WHERE [Type] = 'B'")
        m_Conn.Execute("UPDATE Paymethd SET [Type] = 'X', [PayMethodInactive] = -1 WHERE [Type] = 'Y'")
        m_Conn.Execute("UPDATE Paymethd SET [Type] = 'R', [PayMethodInactive] = -1 WHERE [Type] = 'S'")
    End Sub

    Public Sub FillCustomerNames()
        ' Rebuilds FullName for every customer. LastName "Last", FirstName "First" and CustNo
        ' "00007" give "Last,First 00007"; an empty FirstName gives "Last 00007".
        m_Conn.Execute("UPDATE Customer SET FullName = CASE LEN(FirstName) WHEN 0 THEN LastName + ' ' + CustNo ELSE LastName + ',' + FirstName + ' ' + CustNo END")
    End Sub

    ''' <summary>
    ''' Seeds DispatchType from the distinct non-empty Dispatch.Terms values, uppercased, billable
    ''' and active. Existing rows are not checked first; a failed insert is cancelled and the loop
    ''' continues.
    ''' </summary>
    Public Sub BuildDispatchTypeList()
        Dim rsSource As New SolveTia.Recordset
        rsSource.Open("SELECT DISTINCT Terms FROM Dispatch ORDER BY Terms", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim rsTarget As New SolveTia.Recordset
        rsTarget.Open("SELECT * FROM DispatchType", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While rsSource.EOF = False
            If Len(rsSource.Fields("Terms").Value) > 0 Then
                Try
                    rsTarget.AddNew()
                    rsTarget.Fields("Name").Value = UCase(rsSource.Fields("Terms").Value)
                    rsTarget.Fields("Billable").Value = True
                    rsTarget.Fields("Inactive").Value = False
                    rsTarget.Update()
                Catch ex As Exception
                    If rsTarget.EditMode Then rsTarget.CancelUpdate()
                End Try
            End If
            rsSource.MoveNext()
        End While
        rsTarget.Close()
        rsSource.Close()
    End Sub

    Public Sub BuildPriorityList()
        ' Priorities are uppercased first, so the distinct list below matches the values that
        ' dispatches and screens now hold.
        m_Conn.Execute("UPDATE Dispatch SET Priority = UPPER(Priority)")
        m_Conn.Execute("UPDATE DispTech SET Priority = UPPER(Priority)")
        m_Conn.Execute("UPDATE DispScrn SET PriorBegin = UPPER(PriorBegin)")
        m_Conn.Execute("UPDATE DispScrn SET PriorEnd = UPPER(PriorEnd)")

        Dim rsSource As New SolveTia.Recordset
        rsSource.Open("SELECT DISTINCT Priority FROM Dispatch ORDER BY Priority", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim rsTarget As New SolveTia.Recordset
        rsTarget.Open("SELECT * FROM DispatchPriority", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Adds each distinct non-empty priority as an active DispatchPriority entry. A failed
        ' insert is cancelled so the next one can proceed.
        While rsSource.EOF = False
            If Len(rsSource.Fields("Priority").Value) > 0 Then
                Try
                    rsTarget.AddNew()
                    rsTarget.Fields("Name").Value = rsSource.Fields("Priority").Value
                    rsTarget.Fields("Color").Value = &HE0FFFF 'LightYellow; &HE0FFFF = 14745599 is decimal, and LightYellow = RGB(255, 255, 224) = &HE0FFFF 
                    rsTarget.Fields("Inactive").Value = False
                    rsTarget.Update()
                Catch ex As Exception
                    If rsTarget.EditMode Then rsTarget.CancelUpdate()
                End Try
            End If
            rsSource.MoveNext()
        End While
        rsTarget.Close()
        rsSource.Close()
        ' Runs once the list is built and sets the agreement default priority to '8' whether or
        ' not such an entry was added.
        m_Conn.Execute("UPDATE Setup SET SADefPriority = '8'")
    End Sub

    ''' <summary>
    ''' Seeds ShipVia with the distinct non-empty ShipVia values from PO, each active. A failed
    ''' insert is cancelled and the loop continues.
    ''' </summary>
    Private Sub BuildShipViaList()
        Dim rsSource As New SolveTia.Recordset
        rsSource.Open("SELECT DISTINCT ShipVia FROM PO ORDER BY ShipVia", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim rsTarget As New SolveTia.Recordset
        rsTarget.Open("SELECT * FROM ShipVia", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While rsSource.EOF = False
            If Len(rsSource.Fields("ShipVia").Value) > 0 Then
                Try
                    rsTarget.AddNew()
                    rsTarget.Fields("Name").Value = rsSource.Fields("ShipVia").Value
                    rsTarget.Fields("Inactive").Value = False
                    rsTarget.Update()
                Catch ex As Exception
                    If rsTarget.EditMode Then rsTarget.CancelUpdate()
                End Try
            End If
            rsSource.MoveNext()
        End While
        rsTarget.Close()
        rsSource.Close()
    End Sub

    ''' <summary>
    ''' Seeds CreditRatings with the distinct non-empty customer credit ratings, each active with
    ''' dispatch restriction off. A failed insert is cancelled and the loop continues.
    ''' </summary>
    Private Sub BuildCreditRatingList()
        Dim rsSource As New SolveTia.Recordset
        rsSource.Open("SELECT DISTINCT CreditRate FROM Customer ORDER BY CreditRate", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim rsTarget As New SolveTia.Recordset
        rsTarget.Open("SELECT * FROM CreditRatings", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While rsSource.EOF = False
            If Len(rsSource.Fields("CreditRate").Value) > 0 Then
                Try
                    rsTarget.AddNew()
                    rsTarget.Fields("Name").Value = rsSource.Fields("CreditRate").Value
                    rsTarget.Fields("Color").Value = &HE0FFFF 'LightYellow; &HE0FFFF = 14745599 is decimal, and LightYellow = RGB(255, 255, 224) = &HE0FFFF 
                    rsTarget.Fields("Inactive").Value = False
                    rsTarget.Fields("RestrictDispatch").Value = False
                    rsTarget.Update()
                Catch ex As Exception
                    If rsTarget.EditMode Then rsTarget.CancelUpdate()
                End Try
            End If
            rsSource.MoveNext()
        End While
        rsTarget.Close()
        rsSource.Close()
    End Sub

    ''' <summary>
    ''' DBConvert raises this before it changes a table's indexes, and only EquipAtt gets any work.
    ''' Rows with an empty Count, or with both Dispatch and Invoice empty, are deleted. Then every
    ''' Dispatch, Invoice and Count combination that occurs more than once is deleted entirely, all
    ''' copies included. Groups arrive sorted by count descending, so the loop stops at the first
    ''' group of one.
    ''' </summary>
    Private Sub objConv_BeforeAddModifyIndexes(ByVal Table As String) Handles objConv.BeforeAddModifyIndexes
        Select Case Table
            Case "MobHist"
            Case "Jobs"
            Case "COA"
            Case "SlDept"
            Case "Inven"
            Case "Sales"
            Case "SalesLed"
            Case "Receivab"
            Case "RecLed"
            Case "Terms"
            Case "EquipAtt"
                'Must remove duplicate rows in EquipAtt 
                m_Conn.Execute("DELETE FROM EquipAtt WHERE [Count] = ''")
                m_Conn.Execute("DELETE FROM EquipAtt WHERE Dispatch = '' and Invoice = ''")
                Dim rsDuplerts As New SolveTia.Recordset
                rsDuplerts.Open("SELECT Dispatch, Invoice, [Count], SUM(1) AS CounterField FROM EquipAtt GROUP BY Dispatch, Invoice, [Count] ORDER BY CounterField DESC", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                While rsDuplerts.EOF = False
                    ' With group counts 3, 2, 1 and 1, the first two groups are deleted (five
                    ' rows), and the loop stops at the third.
                    Dim nDupes As Integer = rsDuplerts.Fields("CounterField").Value
                    If nDupes = 1 Then Exit While
                    m_Conn.Execute("DELETE FROM EquipAtt WHERE Dispatch = '" & modADOLib.SQLStr(rsDuplerts.Fields("Dispatch").Value) & "' and Invoice = '" & modADOLib.SQLStr(rsDuplerts.Fields("Invoice").Value) & "' and [Count] = '" & modADOLib.SQLStr(rsDuplerts.Fields("Count").Value) & "'")
                    rsDuplerts.MoveNext()
                End While
                rsDuplerts.Close()
        End Select
    End Sub

    ''' <summary>
    ''' DBConvert raises this before it drops a table's unused columns, so these version-gated
    ''' migrations can still read the old Vendor, Location and Customer columns.
    ''' </summary>
    Private Sub objConv_BeforeDropUnusedFields(ByVal Table As String) Handles objConv.BeforeDropUnusedFields
        If Table = "Vendor" Then
            If OldVersion < "0009.0001.0011" Then
                ConvertVendorLocations()
            End If
        ElseIf Table = "Location" Then
            If OldVersion < "0010.0000.0009" Then
                ConvertCustomerPhoneLabels()
            End If
        ElseIf Table = "Customer" Then
            If OldVersion < "0011.0001.0010" Then
                Try
                    ' Locations of customers with EmailStatement -1 get EmailTasks1 255, and those
                    ' with EmailStatement 0 get 1. Other values, and any error, leave the
                    ' locations unchanged.
                    m_Conn.Execute("UPDATE Location SET EmailTasks1 = " & (255).ToString & " FROM Location Join Customer ON Location.CustNo = Customer.CustNo and Customer.EmailStatement = -1")
                    m_Conn.Execute("UPDATE Location SET EmailTasks1 = " & (1).ToString & " FROM Location Join Customer ON Location.CustNo = Customer.CustNo and Customer.EmailStatement = 0")
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub objConv_DrawMeter(ByVal Percent As Integer) Handles objConv.DrawMeter
        ' Passes the converter's percentage to the host unchanged.
        RaiseEvent DrawMeterEvent(Percent)
    End Sub

    ''' <summary>
    ''' Holds one agreement key, filled by UpdateAgreementSchedules while it reads ServAgr, so the
    ''' reader can be closed before any agreement is loaded.
    ''' </summary>
    Private Class AgreementList
        Public CustNo As String = ""
        Public LocNo As String = ""
        Public Agreement As String = ""
    End Class
End Class

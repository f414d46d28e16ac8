' Drives Peachtree import and export in one of two modes: through a local application object
' called by late binding, or by building tab-delimited command scripts and sending them over TCP
' to a server. A caller first chooses the mode with SetPeachtreeApp or SetServerConnect. An export
' then runs CreateExporter, the field, filter and sort calls, Export and ResultsLoad. An import
' runs BeginImportList, AddToImportList, CommitImportList, CreateImporter, AddToImportFieldList
' and Import. Local mode passes data through CSV files under ApplicationDataPath(), while server
' mode collects the script text in fields and sends it with TransmitData. Most methods report
' failures through ErrNumber and ErrDescription instead of raising them.
Option Strict Off
Option Explicit On

Public Class clsPeachtreeObject

  ''' <summary>
  ''' iConnectType holds one of these values. A Short defaults to 0, so until a setter runs the
  ''' class behaves as if it were in local mode.
  ''' </summary>
  Private Const CONN_LOCAL As Short = 0
  Private Const CONN_SERVER As Short = 1

  ''' <summary>
  ''' Passed to WaitForDataArrival as the limit for each server reply.
  ''' </summary>
  Private Const CONN_TIMEOUT As Integer = 180

  ''' <summary>
  ''' Appended to ApplicationDataPath(), so the leading backslash supplies the path separator. In
  ''' server mode only these bare names are sent, on the "File" line.
  ''' </summary>
  Private Const F_IMPORT As String = "\import.tmp"
  Private Const F_EXPORT As String = "\export.tmp"
  Private Const F_IMPORTTRANS As String = "\importtrans.tmp"

  ''' <summary>
  ''' Guards TransmitData against re-entry while a send and reply are still in progress.
  ''' </summary>
  Dim objTransmit As TCPClientExt
  Dim bTransmitting As Boolean

  Dim iConnectType As Short

  Dim objApp As Object
  Dim szServer As String
  Dim lPort As Integer

  ''' <summary>
  ''' Hold the last error. Many methods reset them to 0 and "" on entry, and -1 marks connection and
  ''' timeout failures.
  ''' </summary>
  Dim varErrNo As Integer
  Dim varErrDesc As String

  Dim objImporter As Object
  Dim szImporter As String
  Dim fnExport As Short
  Dim fnExportTrans As Short
  ''' <summary>
  ''' Server-mode CSV rows built by BeginImportList and AddToImportList, and added to the importer
  ''' script by Import. There is one list per Transaction flag, so both lists can be built at the
  ''' same time.
  ''' </summary>
  Dim szImportList As String
  Dim szImportListTrans As String

  Dim objExporter As Object
  Dim szExporter As String

  Event Disconnected()

  ''' <summary>
  ''' Filled by GetServerVersion from the server reply.
  ''' </summary>
  Dim m_Version As Integer = 0

  Public Property Version() As Integer
    Get
      Return m_Version
    End Get
    Set(ByVal value As Integer)
      m_Version = value
    End Set
  End Property

  ''' <summary>
  ''' Keeps the server and port so TransmitData can reconnect later with the same values, then opens
  ''' a new connection. On failure it returns False and sets ErrNumber to -1.
  ''' </summary>
  Public Function SetServerConnect(ByVal Server As String, ByVal Port As Short) As Boolean

    szServer = Server
    lPort = Port

    iConnectType = CONN_SERVER

    objTransmit = New TCPClientExt

    SetServerConnect = objTransmit.ConnectToServer(szServer, lPort)

    If SetServerConnect = False Then
      varErrNo = -1
      varErrDesc = "Could not connect to server"
    End If

  End Function

  ''' <summary>
  ''' Selects local mode, so every later call goes straight to App through late binding.
  ''' </summary>
  Public Sub SetPeachtreeApp(ByRef App As Object)

    objApp = App
    iConnectType = CONN_LOCAL

  End Sub

  Public ReadOnly Property ErrNumber() As Integer
    Get
      ErrNumber = varErrNo
    End Get
  End Property

  Public ReadOnly Property ErrDescription() As String
    Get
      ErrDescription = varErrDesc
    End Get
  End Property

  ''' <summary>
  ''' In local mode it asks the application for an exporter and applies the export options. In
  ''' server mode it starts a new script with an "Export&lt;tab&gt;id" line, which replaces any
  ''' export script built before.
  ''' </summary>
  Public Function CreateExporter(ByVal eExpObj As PeachtreeInt.PeachwIEObj) As Boolean

    varErrNo = 0
    varErrDesc = ""

    CreateExporter = True

    If iConnectType = CONN_LOCAL Then
      ' On Error Resume Next stays in force for the rest of the function, so each error is checked
      ' inline.
      On Error Resume Next
      Do
        Err.Clear()
        objExporter = objApp.CreateExporter(eExpObj)
        ' The dialog blocks until the user clicks OK, and then the loop asks again. This repeats
        ' for as long as the same code comes back. Any other nonzero code ends the loop and is
        ' reported.
        If Err.Number = -2147207450 Then
          ShowMessageBox("Peachtree is currently in a state that prevents integration.  Please exit from the screen that is causing the problem in Peachtree, then click OK", MsgBoxStyle.Critical, "Error")
        End If
      Loop While Err.Number = -2147207450

      If Err.Number <> 0 Then
        CreateExporter = False
        varErrNo = Err.Number
        varErrDesc = Err.Description
        Err.Clear()
        Exit Function
      End If

      ' SetExportOptions records its own errors in ErrNumber, and the True return is not changed.
      SetExportOptions(objExporter)

    Else
      szExporter = "Export" & vbTab & CStr(eExpObj) & vbNewLine
    End If

  End Function

  ''' <summary>
  ''' In local mode this needs the exporter from CreateExporter. In server mode it appends an
  ''' "ExpField&lt;tab&gt;id" line.
  ''' </summary>
  Public Sub AddToExportFieldList(ByVal shFieldId As Short)

    If iConnectType = CONN_LOCAL Then
      objExporter.AddToExportFieldList(shFieldId)
    Else
      szExporter = szExporter & "ExpField" & vbTab & CStr(shFieldId) & vbNewLine
    End If

  End Sub

  ''' <summary>
  ''' Local mode runs the exporter, which writes export.tmp as set up by SetExportOptions, and then
  ''' releases it. Server mode writes the reply text to the same file, so ResultsLoad reads both
  ''' modes the same way.
  ''' </summary>
  Public Function Export() As Boolean
    Dim szResults As String
    Dim fn As Short

    varErrNo = 0
    varErrDesc = ""

    Export = True

    If iConnectType = CONN_LOCAL Then
      On Error Resume Next
      objExporter.Export()
      If Err.Number <> 0 Then
        varErrNo = Err.Number
        varErrDesc = Err.Description
        Export = False
        Err.Clear()
      End If
      objExporter = Nothing
    Else
      szResults = TransmitData(szExporter)
      ' TransmitData signals failure only through ErrNumber, so its return value alone cannot show
      ' an error.
      If ErrNumber <> 0 Then
        Export = False
        Exit Function
      End If

      fn = FreeFile()
      FileOpen(fn, ApplicationDataPath() & F_EXPORT, OpenMode.Output)
      ' Opening in Output mode truncates the file, so only this reply remains in it.
      Print(fn, szResults)
      FileClose(fn)
    End If

  End Function

  ''' <summary>
  ''' Reads export.tmp through ReadLine, turning each CSV row into tab-separated fields. The array
  ''' grows one slot after every line, so two lines give entries 0 and 1 filled and an unset entry
  ''' 2, and an empty file gives a single unset entry.
  ''' </summary>
  Public Sub ResultsLoad(ByRef aResult() As String)

    On Error GoTo L0

    Dim fn As Short
    Dim i As Integer = 0

    ReDim aResult(0)

    fn = FreeFile()
    FileOpen(fn, ApplicationDataPath() & F_EXPORT, OpenMode.Input)
    Do While Not EOF(fn)
      aResult(i) = ReadLine(fn)
      i = i + 1
      ReDim Preserve aResult(i)
    Loop
    FileClose(fn)

    Exit Sub

L0:
    varErrNo = Err.Number
    varErrDesc = Err.Description
    Err.Clear()

  End Sub

  ''' <summary>
  ''' Missing values decide how many values are passed. Local mode passes "" for a missing value,
  ''' and server mode leaves off the trailing fields. For example, (3, 1, "A") with no szTo becomes
  ''' the line "SetFilterValue&lt;tab&gt;3&lt;tab&gt;1&lt;tab&gt;A".
  ''' </summary>
  Public Sub SetFilterValue(ByVal shFilterId As Short, ByVal eFilterOperation As Integer, Optional ByRef szFrom As Object = Nothing, Optional ByRef szTo As Object = Nothing)

    If iConnectType = CONN_LOCAL Then
      If IsNothing(szFrom) And IsNothing(szTo) Then
        objExporter.SetFilterValue(shFilterId, eFilterOperation, "", "")
      ElseIf IsNothing(szTo) Then
        objExporter.SetFilterValue(shFilterId, eFilterOperation, szFrom, "")
      Else
        objExporter.SetFilterValue(shFilterId, eFilterOperation, szFrom, szTo)
      End If
    Else
      If IsNothing(szFrom) And IsNothing(szTo) Then
        szExporter = szExporter & "SetFilterValue" & vbTab & CStr(shFilterId) & vbTab & CStr(eFilterOperation) & vbNewLine
      ElseIf IsNothing(szTo) Then
        szExporter = szExporter & "SetFilterValue" & vbTab & CStr(shFilterId) & vbTab & CStr(eFilterOperation) & vbTab & szFrom & vbNewLine
      Else
        szExporter = szExporter & "SetFilterValue" & vbTab & CStr(shFilterId) & vbTab & CStr(eFilterOperation) & vbTab & szFrom & vbTab & szTo & vbNewLine
      End If
    End If

  End Sub

  ''' <summary>
  ''' Local mode needs the exporter first, and server mode appends a "SetSortField&lt;tab&gt;id"
  ''' line.
  ''' </summary>
  Public Sub SetSortField(ByVal shSortFieldId As Short)

    If iConnectType = CONN_LOCAL Then
      objExporter.SetSortField(shSortFieldId)
    Else
      szExporter = szExporter & "SetSortField" & vbTab & CStr(shSortFieldId) & vbNewLine
    End If

  End Sub

  ''' <summary>
  ''' Local mode needs the importer from CreateImporter first. Server mode appends an
  ''' "ImpField&lt;tab&gt;id" line after the "Import" line.
  ''' </summary>
  Public Sub AddToImportFieldList(ByVal shFieldId As Short)

    If iConnectType = CONN_LOCAL Then
      objImporter.AddToImportFieldList(shFieldId)
    Else
      szImporter = szImporter & "ImpField" & vbTab & CStr(shFieldId) & vbNewLine
    End If

  End Sub

  ''' <summary>
  ''' Uses the same retry-on-busy loop as CreateExporter. In server mode the flag is sent through
  ''' CShort, so True becomes -1 and False becomes 0: (5, True) gives
  ''' "Import&lt;tab&gt;5&lt;tab&gt;-1". The error fields are not reset on entry.
  ''' </summary>
  Public Function CreateImporter(ByVal eImpObj As Object, ByVal Transaction As Boolean) As Boolean

    CreateImporter = False

    If iConnectType = CONN_LOCAL Then
      On Error Resume Next
      Do
        Err.Clear()
        objImporter = objApp.CreateImporter(eImpObj)
        If Err.Number = -2147207450 Then
          ShowMessageBox("Peachtree is currently in a state that prevents integration.  Please exit from the screen that is causing the problem in Peachtree, then click OK", MsgBoxStyle.Critical, "Error")
        End If
      Loop While Err.Number = -2147207450
      If Err.Number <> 0 Then
        CreateImporter = False
        varErrNo = Err.Number
        varErrDesc = Err.Description
        Err.Clear()
      Else
        SetImportOptions(objImporter, Transaction)
        CreateImporter = True
      End If
    Else
      szImporter = "Import" & vbTab & CStr(eImpObj) & vbTab & CStr(CShort(Transaction)) & vbNewLine
      CreateImporter = True
    End If

  End Function

  Public Function Import(ByRef Transaction As Boolean) As Boolean
    Dim szResults As String

    On Error GoTo L0

    varErrNo = 0
    varErrDesc = ""

    If iConnectType = CONN_LOCAL Then
      ' This replaces the L0 handler for the local path, so an error from Import is checked
      ' inline.
      On Error Resume Next
      objImporter.Import()
      objImporter = Nothing
      If Err.Number <> 0 Then
        varErrNo = Err.Number
        varErrDesc = Err.Description
        Import = False
        Err.Clear()
      Else
        Import = True
      End If
    Else
      If Transaction = False Then
        ' The blank line separates the command part from the data part. For example, a full script
        ' reads "Import<tab>5<tab>0", "ImpField<tab>1", an empty line, "File<tab>\import.tmp", and
        ' then the rows.
        szImporter = szImporter & vbNewLine & szImportList
      Else
        szImporter = szImporter & vbNewLine & szImportListTrans
      End If
      szResults = TransmitData(szImporter)
      If ErrNumber <> 0 Then
        Import = False
      Else
        Import = True
      End If
    End If

    Exit Function

L0:
    varErrNo = Err.Number
    varErrDesc = Err.Description
    Err.Clear()
    Import = False

  End Function

  ''' <summary>
  ''' In server mode the reply text is the name, and an error gives "".
  ''' </summary>
  Public Function CurrentCompanyName() As String
    Dim szResults As String

    If iConnectType = CONN_LOCAL Then
      CurrentCompanyName = objApp.CurrentCompanyName()
    Else
      szResults = TransmitData("Company")
      If ErrNumber <> 0 Then
        CurrentCompanyName = ""
      Else
        CurrentCompanyName = szResults
      End If
    End If

  End Function


  ''' <summary>
  ''' Goes through TransmitData whatever the mode. Val reads the leading digits, so an empty or
  ''' error reply stores 0.
  ''' </summary>
  Public Function GetServerVersion() As Integer
    Dim szCmd As String
    Dim szResults As String

    szCmd = "GetVersion"

    szResults = TransmitData(szCmd)

    m_Version = Val(szResults)

    Return m_Version
  End Function

  ''' <summary>
  ''' Local mode creates a COM helper, hands it the application object through its PeachtreeObject
  ''' property, and lets it fill the arrays. Server mode fills them from the reply lines.
  ''' </summary>
  Public Sub GetOverDueInvoices(ByVal MinimumDaysOverdue As Integer, ByVal CustomerIDServer As String, ByRef DueDate() As Date, ByRef InvoiceNo() As String, ByRef CustomerName() As String, ByRef TransactionAmount() As Double, ByRef CustomerID() As String, ByRef PostOrder() As Integer, ByRef AppliedPaymentsAmount() As Double, ByRef TransactionDate() As Date, ByRef IsBegBal() As Boolean)
    Dim szCmd As String
    Dim szResults As String
    Dim szLine As String
    Dim szTokenLine As String
    Dim iIdx As Short

    varErrNo = 0
    varErrDesc = ""

    If iConnectType = CONN_LOCAL Then

      Dim objUtils As Object = CreateObject("ESCComDLL.PeachtreeUtilities")
      CallByName(objUtils, "PeachtreeObject", CallType.Let, objApp)
      objUtils.GetOverdueInvoices(CustomerIDServer, MinimumDaysOverdue, DueDate, InvoiceNo, CustomerName, TransactionAmount, CustomerID, PostOrder, AppliedPaymentsAmount, TransactionDate, IsBegBal)

    Else

      szCmd = "GetOverDueInvoices" & vbTab & CStr(MinimumDaysOverdue) & vbTab & CustomerIDServer

      szResults = TransmitData(szCmd)

      ' Every array is reset to one element before parsing. With no invoices each array holds one
      ' default entry, and with n invoices UBound is n-1, so UBound alone cannot tell zero
      ' invoices from one.
      ReDim DueDate(0)
      ReDim InvoiceNo(0)
      ReDim CustomerName(0)
      ReDim TransactionAmount(0)
      ReDim CustomerID(0)
      ReDim PostOrder(0)
      ReDim AppliedPaymentsAmount(0)
      ReDim TransactionDate(0)
      ReDim IsBegBal(0)

      ' On a transmit error the parsing is skipped, leaving the single-element arrays.
      If ErrNumber <> 0 Then GoTo L0

      iIdx = 0

      Do While Len(szResults) <> 0
        szTokenLine = ParseLine(szResults)
        szLine = szTokenLine
        ' Only lines tagged "OverDueInvoice" are stored, and any other line is ignored.
        Select Case GetDelim(szLine, vbTab, 1)
          Case "OverDueInvoice"
            ReDim Preserve DueDate(iIdx)
            ReDim Preserve InvoiceNo(iIdx)
            ReDim Preserve CustomerName(iIdx)
            ReDim Preserve TransactionAmount(iIdx)
            ReDim Preserve CustomerID(iIdx)
            ReDim Preserve PostOrder(iIdx)
            ReDim Preserve AppliedPaymentsAmount(iIdx)
            ReDim Preserve TransactionDate(iIdx)
            ReDim Preserve IsBegBal(iIdx)

            ' The fields rely on implicit conversion under Option Strict Off. This method has no
            ' error handler, so text that cannot be converted raises an exception to the caller.
            DueDate(iIdx) = GetDelim(szLine, vbTab, 2)
            InvoiceNo(iIdx) = GetDelim(szLine, vbTab, 3)
            CustomerName(iIdx) = GetDelim(szLine, vbTab, 4)
            TransactionAmount(iIdx) = CDec(GetDelim(szLine, vbTab, 5))
            CustomerID(iIdx) = GetDelim(szLine, vbTab, 6)
            PostOrder(iIdx) = GetDelim(szLine, vbTab, 7)
            AppliedPaymentsAmount(iIdx) = CDec(GetDelim(szLine, vbTab, 8))
            TransactionDate(iIdx) = GetDelim(szLine, vbTab, 9)
            IsBegBal(iIdx) = GetDelim(szLine, vbTab, 10)

            iIdx = iIdx + 1
        End Select
      Loop
    End If
L0:
  End Sub

  ''' <summary>
  ''' In server mode, PeriodsPerYear and CurrentPeriod come from single tagged lines. The dates come
  ''' in pairs: the index moves on only after a ToDate. So FromDate a, ToDate b, FromDate c, ToDate
  ''' d gives FromDate(0)=a, ToDate(0)=b, FromDate(1)=c and ToDate(1)=d.
  ''' </summary>
  Public Sub GetAccountingPeriods(ByRef PeriodsPerYear As Integer, ByRef CurrentPeriod As Integer, ByRef FromDate() As Date, ByRef ToDate() As Date)
    Dim szCmd As String
    Dim szResults As String
    Dim szLine As String
    Dim szTokenLine As String
    Dim iIdx As Short

    varErrNo = 0
    varErrDesc = ""

    If iConnectType = CONN_LOCAL Then
      objApp.GetAccountingPeriods(PeriodsPerYear, CurrentPeriod, FromDate, ToDate)
    Else
      szResults = TransmitData("GetAccountingPeriods")

      ReDim FromDate(0)
      ReDim ToDate(0)

      ' On error the counts are zeroed and the date arrays stay at one element.
      If ErrNumber <> 0 Then
        PeriodsPerYear = 0
        CurrentPeriod = 0
        Exit Sub
      End If

      iIdx = 0

      Do While Len(szResults) <> 0
        szTokenLine = ParseLine(szResults)
        szLine = szTokenLine
        Select Case GetDelim(szLine, vbTab, 1)
          Case "PeriodsPerYear"
            PeriodsPerYear = GetDelim(szLine, vbTab, 2)
          Case "CurrentPeriod"
            CurrentPeriod = GetDelim(szLine, vbTab, 2)
          Case "FromDate"
            ReDim Preserve FromDate(iIdx)
            FromDate(iIdx) = GetDelim(szLine, vbTab, 2)
          Case "ToDate"
            ReDim Preserve ToDate(iIdx)
            ToDate(iIdx) = GetDelim(szLine, vbTab, 2)
            iIdx = iIdx + 1
        End Select
      Loop
    End If

  End Sub

  ''' <summary>
  ''' In server mode the reply text is converted to Date. On error it returns Nothing, which is
  ''' Date's default value.
  ''' </summary>
  Public Function SystemDate() As Date
    Dim szResults As String

    If iConnectType = CONN_LOCAL Then
      SystemDate = objApp.SystemDate()
    Else
      szResults = TransmitData("SystemDate")
      If ErrNumber <> 0 Then
        SystemDate = Nothing
      Else
        SystemDate = szResults
      End If
    End If

  End Function

  ''' <summary>
  ''' Local mode opens the file for output, truncating it. Server mode starts the list with a
  ''' "File&lt;tab&gt;name" header line. The Transaction flag picks which of the two lists is used.
  ''' </summary>
  Public Sub BeginImportList(ByVal Transaction As Boolean)

    If iConnectType = CONN_LOCAL Then
      If Transaction = False Then
        fnExport = FreeFile()
        FileOpen(fnExport, ApplicationDataPath() & F_IMPORT, OpenMode.Output)
      Else
        fnExportTrans = FreeFile()
        FileOpen(fnExportTrans, ApplicationDataPath() & F_IMPORTTRANS, OpenMode.Output)
      End If
    Else
      If Transaction = False Then
        szImportList = "File" & vbTab & F_IMPORT & vbNewLine
      Else
        szImportListTrans = "File" & vbTab & F_IMPORTTRANS & vbNewLine
      End If
    End If

  End Sub

  ''' <summary>
  ''' Builds one CSV row from RecArray. Carriage returns and line feeds become "-", and these
  ''' changes are written back into the caller's array because it is passed ByRef. A field holding a
  ''' quote or comma is wrapped in quotes with its inner quotes doubled, so ab"c becomes "ab""c".
  ''' </summary>
  Public Sub AddToImportList(ByRef RecArray() As String, ByVal Transaction As Boolean)
    Dim iIdx As Short
    Dim iPos As Short
    Dim szList As String = ""
    Dim szWork As String

    For iIdx = 0 To UBound(RecArray)
      If Len(szList) > 0 Then szList = szList & ","
      iPos = InStr(RecArray(iIdx), vbCr)
      Do While iPos <> 0
        RecArray(iIdx) = Left(RecArray(iIdx), iPos - 1) & "-" & Mid(RecArray(iIdx), iPos + 1)
        iPos = InStr(RecArray(iIdx), vbCr)
      Loop
      iPos = InStr(RecArray(iIdx), vbLf)
      Do While iPos <> 0
        RecArray(iIdx) = Left(RecArray(iIdx), iPos - 1) & "-" & Mid(RecArray(iIdx), iPos + 1)
        iPos = InStr(RecArray(iIdx), vbLf)
      Loop
      If InStr(RecArray(iIdx), Chr(34)) > 0 Or InStr(RecArray(iIdx), ",") > 0 Then
        szWork = RecArray(iIdx)
        ' Scanning from the end means the quotes inserted so far sit to the right of iPos and are
        ' not visited again.
        For iPos = Len(szWork) To 1 Step -1
          If Mid(szWork, iPos, 2) = Chr(34) & "," Then
            szWork = Left(szWork, iPos) & Chr(34) & Mid(szWork, iPos + 2)
          ElseIf Mid(szWork, iPos, 1) = Chr(34) Then
            szWork = Left(szWork, iPos) & Chr(34) & Mid(szWork, iPos + 1)
          End If
        Next iPos
        szList = szList & Chr(34) & szWork & Chr(34)
      Else
        szList = szList & RecArray(iIdx)
      End If
    Next iIdx

    ' Local mode writes to the handle that BeginImportList opened, so BeginImportList must run
    ' first.
    If iConnectType = CONN_LOCAL Then
      If Transaction = False Then
        PrintLine(fnExport, szList)
      Else
        PrintLine(fnExportTrans, szList)
      End If
    Else
      If Transaction = False Then
        szImportList = szImportList & szList & vbNewLine
      Else
        szImportListTrans = szImportListTrans & szList & vbNewLine
      End If
    End If

  End Sub

  ''' <summary>
  ''' Closing the local file flushes it so the importer can read it. Server mode has nothing to do,
  ''' because the list stays in memory until Import.
  ''' </summary>
  Public Sub CommitImportList(ByVal Transaction As Boolean)

    If iConnectType = CONN_LOCAL Then
      If Transaction = False Then
        FileClose(fnExport)
      Else
        FileClose(fnExportTrans)
      End If
    Else
    End If

  End Sub

  ''' <summary>
  ''' Chooses CSV with no header row and the file that matches the Transaction flag, the same file
  ''' BeginImportList wrote. Errors are recorded but do not change the result of CreateImporter.
  ''' </summary>
  Private Sub SetImportOptions(ByRef objImport As Object, ByRef Transaction As Boolean)

    On Error GoTo L0

    With objImport
      .ClearImportFieldList()
      .SetFileIncludesHeadersFlag(0)
      If Transaction = False Then
        .SetFileName(ApplicationDataPath() & F_IMPORT)
      Else
        .SetFileName(ApplicationDataPath() & F_IMPORTTRANS)
      End If
      .SetFileType(PeachtreeInt.PeachwIEFileType.peachwIEFileTypeCSV)
    End With

    Exit Sub

L0:
    varErrNo = Err.Number
    varErrDesc = Err.Description
    Err.Clear()

  End Sub

  ''' <summary>
  ''' Asks for a header row and overwrites export.tmp without a prompt, which is the file
  ''' ResultsLoad reads.
  ''' </summary>
  Private Sub SetExportOptions(ByRef objExport As Object)

    On Error GoTo L0

    With objExport
      .ClearExportFieldList()
      .SetIncludeHeadersFlag(1)
      .SetFileName(ApplicationDataPath() & F_EXPORT)
      .SetFileType(PeachtreeInt.PeachwIEFileType.peachwIEFileTypeCSV)
      .SetFileExistsOption(PeachtreeInt.PeachwExpFileExistsOpt.peachwExpFileExistsOpt_OverwriteWithoutAsking)
    End With

    Exit Sub

L0:
    varErrNo = Err.Number
    varErrDesc = Err.Description
    Err.Clear()

  End Sub

  ''' <summary>
  ''' Turns one CSV line into tab-terminated fields. A quoted cell ends at a quote followed by a
  ''' comma, and an unquoted cell ends at a comma. So "A,1",B gives A,1&lt;tab&gt;B&lt;tab&gt;.
  ''' Doubled quotes are left as they are, and an empty line gives "".
  ''' </summary>
  Private Function ReadLine(ByVal fn As Short) As String
    Dim szCell As String
    Dim iPos As Short
    Dim iIdx As Short

    On Error GoTo L0

    ReadLine = ""

    If EOF(fn) Then Exit Function

    iIdx = 0

    szCell = LineInput(fn)
    Do While Len(szCell) <> 0
      If Left(szCell, 1) = Chr(34) Then
        iPos = InStr(szCell, """,")
        If iPos = 0 Then
          ' With no closing quote-comma, this is the last cell, so its first and last characters
          ' are dropped as quotes.
          ReadLine = ReadLine & Mid(szCell, 2, Len(szCell) - 2)
          szCell = ""
        Else
          ReadLine = ReadLine & Mid(szCell, 2, iPos - 2)
          szCell = Mid(szCell, iPos + 2)
        End If
      Else
        iPos = InStr(szCell, ",")
        If iPos = 0 Then
          ReadLine = ReadLine & szCell
          szCell = ""
        Else
          ReadLine = ReadLine & Left(szCell, iPos - 1)
          szCell = Mid(szCell, iPos + 1)
        End If
      End If
      ReadLine = ReadLine & vbTab
    Loop

    Exit Function

L0:
    Err.Clear()

  End Function

  ''' <summary>
  ''' Sends the text with an "&lt;eof&gt;" terminator and waits for a reply ending the same way,
  ''' then strips the marker. A reply such as "Error&lt;tab&gt;5&lt;tab&gt;No company" sets
  ''' ErrNumber 5 and that description, and returns "". A missing marker counts as a timeout with
  ''' -1.
  ''' </summary>
  Private Function TransmitData(ByVal szData As String) As String
    Dim iCursor As Cursor
    Dim iPos As Short

    Dim iCnt As Short

    iCursor = System.Windows.Forms.Cursor.Current

    Try
      ' A nested call returns "" and leaves the error fields as they were.
      If bTransmitting Then
        TransmitData = ""
        Exit Function
      End If

      bTransmitting = True

      varErrNo = 0
      varErrDesc = ""

      Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

      Do
        varErrNo = 0
        varErrDesc = ""
        Dim bDataArrived As Boolean
        Try
          objTransmit.Send(szData & "<eof>")
        Catch ex As Exception
          ' A failed send is retried once on a fresh connection built from the stored server and
          ' port. If that also fails, the error is recorded and Disconnected is raised.
          Try
            objTransmit = New TCPClientExt
            If objTransmit.ConnectToServer(szServer, lPort) = True Then
              objTransmit.Send(szData & "<eof>")
            Else
              varErrNo = -1
              varErrDesc = "Could not connect to the server"
              RaiseEvent Disconnected()
              Cursor.Current = iCursor
              TransmitData = ""
              bTransmitting = False
              Exit Function
            End If
          Catch ex2 As Exception
            varErrNo = -1
            varErrDesc = "Could not transmit xml to server: " & ex2.Message
            RaiseEvent Disconnected()
            Cursor.Current = iCursor
            TransmitData = ""
            bTransmitting = False
            Exit Function
          End Try
        End Try
        TransmitData = ""
        bDataArrived = objTransmit.WaitForDataArrival(CONN_TIMEOUT, "<eof>", TransmitData)
        Cursor.Current = iCursor
        If Right(TransmitData, 5) = "<eof>" Then
          TransmitData = Left(TransmitData, Len(TransmitData) - 5)
          If Left(TransmitData, 5) = "Error" Then
            varErrNo = Val(GetDelim(TransmitData, vbTab, 2))
            varErrDesc = GetDelim(TransmitData, vbTab, 3)
            TransmitData = ""
            ' A description mentioning "currently paused" still returns the error, and also raises
            ' Disconnected.
            If InStr(varErrDesc.ToLower, "currently paused") > 0 Then
              RaiseEvent Disconnected()
            End If
          End If
        Else
          varErrNo = -1
          varErrDesc = "Connection timed out while waiting for a reply from the server"
          TransmitData = ""
          RaiseEvent Disconnected()
        End If

        ' Like the local retry loops, the busy code shows a dialog and sends the same data again.
        If varErrNo = -2147207450 Then
          ShowMessageBox("Peachtree is currently in a state that prevents integration.  Please exit from the screen that is causing the problem in Peachtree, then click OK", MsgBoxStyle.Critical, "Error")
        End If

      Loop While varErrNo = -2147207450

      ' Every early exit also clears this flag, so the guard cannot stay set.
      bTransmitting = False

    Catch ex As Exception
      Cursor.Current = iCursor
      varErrNo = -1
      varErrDesc = ex.Message
      TransmitData = ""

      bTransmitting = False

      RaiseEvent Disconnected()
    End Try

  End Function

  ''' <summary>
  ''' Removes the first line from szString through ByRef and returns it, skipping the two-character
  ''' CRLF. "a&lt;CRLF&gt;b" returns "a" and leaves "b". The last line empties szString, which ends
  ''' the callers' loops.
  ''' </summary>
  Private Function ParseLine(ByRef szString As Object) As String
    Dim iPos As Short

    iPos = InStr(szString, vbNewLine)
    If iPos = 0 Then
      ParseLine = szString
      szString = ""
    Else
      ParseLine = Left(szString, iPos - 1)
      szString = Mid(szString, iPos + 2)
    End If

  End Function

End Class

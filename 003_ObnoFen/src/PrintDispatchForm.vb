' Fills a user-designed dispatch form template with data from a dispatch record and renders it to
' a printer or a PDF file through a DocumentPageBuild. The data comes from the record's
' technicians, parts, history and equipment, plus company details and receivables balances.
' Callers assign Dispatch, optionally Equipment, the company properties and balances, then
' FormObject, whose setter reads the form's print options, and finally call PrintForm. PrintForm
' picks the printer, switches the shared C1 measurement graphics to pixels and runs Build, which
' fills fields by name, appends temporary lines to the parts list, grows the growable tables,
' draws, writes table rows and splits the output into pages. Once Build enters its Try block it
' always removes those temporary lines and disposes the form, so FormObject must be assigned again
' before the next print.
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes the runtime generate a dual COM interface for this class, so COM clients can call
''' its public members either by dispatch name or through the vtable.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PrintDispatchForm
    <StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)>
    Structure DOCINFO
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> Dim pDocName As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> Dim pOutputFile As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> Dim pDataType As String
    End Structure

    ''' <summary>
    ''' Opens a spooler handle for the named printer into phPrinter. The other winspool functions
    ''' declared below all take that handle, and ClosePrinter releases it.
    ''' </summary>
    <DllImport("winspool.drv", EntryPoint:="OpenPrinter", CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function OpenPrinter(ByVal pPrinterName As String, ByRef phPrinter As IntPtr, ByVal pDefault As Int32) As Long
    End Function

    ''' <summary>
    ''' Level tells the spooler which document info layout pDocInfo points to; the DOCINFO structure
    ''' above has the level-1 layout.
    ''' </summary>
    <DllImport("winspool.drv", EntryPoint:="StartDocPrinter", CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function StartDocPrinter(ByVal hPrinter As IntPtr, ByVal Level As Int32, ByRef pDocInfo As DOCINFO) As Long
    End Function

    ''' <summary>
    ''' The spooler functions declared here are used in the order StartDocPrinter, StartPagePrinter,
    ''' WritePrinter, EndPagePrinter, EndDocPrinter, ClosePrinter, all on the handle from
    ''' OpenPrinter.
    ''' </summary>
    Declare Unicode Function StartPagePrinter Lib "winspool.drv" _
        (ByVal hPrinter As IntPtr) As Long

    ''' <summary>
    ''' Declared Ansi, so the data string is marshaled as single-byte ANSI text. buf gives the
    ''' length to send, and pcWritten receives how many bytes the spooler accepted.
    ''' </summary>
    Declare Ansi Function WritePrinter Lib "winspool.drv" _
        (ByVal hPrinter As IntPtr, ByVal data As String, ByVal buf As Int32, ByRef pcWritten As Int32) As Long

    Declare Unicode Function EndPagePrinter Lib "winspool.drv" _
        (ByVal hPrinter As IntPtr) As Long

    Declare Unicode Function EndDocPrinter Lib "winspool.drv" _
        (ByVal hPrinter As IntPtr) As Long

    Declare Unicode Function ClosePrinter Lib "winspool.drv" _
        (ByVal hPrinter As IntPtr) As Long

    ''' <summary>
    ''' Collects everything Build outputs, chooses the printer, splits the content into pages and
    ''' finally prints or writes the PDF. PrintForm clears it after each attempt so the next run
    ''' starts empty.
    ''' </summary>
    Private m_PageBuild As New DocumentPageBuild
    ''' <summary>
    ''' Holds the shared measurement Graphics of C1PrintDocument while a print runs. Build measures
    ''' and lays out text with it while its PageUnit is set to pixels.
    ''' </summary>
    Private m_Graphics As System.Drawing.Graphics = Nothing
    ''' <summary>
    ''' Reset to empty at the start of PrintForm. It holds the message from the page builder, from a
    ''' Build check, or from a caught exception.
    ''' </summary>
    Private m_Err As String = ""

    ''' <summary>
    ''' Set to True only when SelectPrinter declines; PrintForm still returns True in that case.
    ''' </summary>
    Private m_Cancelled As Boolean = False
    Private m_Dispatch As DispatchRecordBase = Nothing
    Private m_Equip As EquipmentBase = Nothing
    Private m_FormObject As DesignForm = Nothing
    ''' <summary>
    ''' When it is non-blank, PrintForm deletes any existing file with this name and sends the
    ''' output to a PDF instead of the printer.
    ''' </summary>
    Private m_PDFFilename As String = ""
    ''' <summary>
    ''' The value "Default" is turned into an empty string before SelectPrinter is called. After a
    ''' successful selection it is replaced by the name the page builder reports.
    ''' </summary>
    Private m_Device As String = ""
    Private m_Copies As Integer = 1
    Private m_ShowPrinterSelectDialog As Boolean = True

    ''' <summary>
    ''' Written and read through the Boolean ExtendedPrice property. Build compares it with False to
    ''' choose between two and five decimals in the Price column.
    ''' </summary>
    Private m_ExtendPrice As Object

    ''' <summary>
    ''' These company fields are used only to build the "Company Address" block in Build. The
    ''' Address2 and Fax lines are left out of that block when they are empty.
    ''' </summary>
    Private m_CompanyName As String
    Private m_CompanyAddress1 As String
    Private m_CompanyAddress2 As String
    Private m_CompanyCity As String
    Private m_CompanyState As String
    Private m_CompanyZip As String
    Private m_CompanyPhone As String
    Private m_CompanyFax As String


    ''' <summary>
    ''' PrintForm sets this back to False at its start, so after a call it tells whether that call
    ''' was a cancelled printer selection.
    ''' </summary>
    Public Property Cancelled() As Boolean
        Get
            Return m_Cancelled
        End Get
        Set(ByVal Value As Boolean)
            m_Cancelled = Value
        End Set
    End Property

    ''' <summary>
    ''' These flags are set from the form's options in the FormObject setter. The setter only ever
    ''' sets them to True, and nothing in the class sets them back to False.
    ''' </summary>
    Private m_PrintDispatchNotesInBody As Boolean = False
    Private m_PrintLocationNotesInBody As Boolean = False
    Private m_PrintEquipmentNotes As Boolean = False
    Private m_PrintAllEquipment As Boolean = False

    ''' <summary>
    ''' Printed by Build in the four "Receivables ..." fields using the "n2" format, for example
    ''' 1234.5 becomes "1,234.50" with grouping by the current culture.
    ''' </summary>
    Private m_Balance As Double = 0
    Private m_Over30 As Double = 0
    Private m_Over60 As Double = 0
    Private m_Over90 As Double = 0

    ''' <summary>
    ''' Stores the four values as given; none of them is checked against the others here.
    ''' </summary>
    Public Sub SetBalances(ByVal Balance As Double, ByVal Over30 As Double, ByVal Over60 As Double, ByVal Over90 As Double)
        m_Balance = Balance
        m_Over30 = Over30
        m_Over60 = Over60
        m_Over90 = Over90
    End Sub

    ''' <summary>
    ''' Needs FormObject to be assigned, since it reads m_FormObject directly. A -1 from FieldByName
    ''' means the template has no "Receivables Balance" item, and then the result is False.
    ''' Otherwise it moves the Selected cursor onto that item, leaves it there, and returns that
    ''' item's Visible flag.
    ''' </summary>
    Public Function BalancesVisible() As Boolean
        With m_FormObject
            Dim Pos As Short

            Pos = .FieldByName("Receivables Balance")
            If Pos = -1 Then
                Return False
            End If

            m_FormObject.Selected = Pos

            Return m_FormObject.Visible

        End With
    End Function

    ''' <summary>
    ''' When True, the Price column of the "Attached Parts" table uses five decimals: a price of
    ''' 12.5 prints as "12.50000" instead of "12.50". Quantities keep two decimals either way.
    ''' </summary>
    Public Property ExtendedPrice() As Boolean
        Get
            Return m_ExtendPrice
        End Get

        Set(ByVal Value As Boolean)
            m_ExtendPrice = Value
        End Set
    End Property

    ''' <summary>
    ''' Build reads almost all field text from this record. It temporarily appends lines to the
    ''' record's Parts list and removes them again before returning.
    ''' </summary>
    Public Property Dispatch() As DispatchRecordBase
        Get
            Dispatch = m_Dispatch
        End Get

        Set(ByVal Value As DispatchRecordBase)
            m_Dispatch = Value
        End Set
    End Property

    ''' <summary>
    ''' Optional. Build only treats equipment as printable when this is set and holds at least one
    ''' record, and EquipColCaption reads its custom field labels.
    ''' </summary>
    Public Property Equipment() As EquipmentBase
        Get
            Equipment = m_Equip
        End Get

        Set(ByVal Value As EquipmentBase)
            m_Equip = Value
        End Set
    End Property

    Public Property CompanyName() As String
        Get
            Return m_CompanyName
        End Get

        Set(ByVal Value As String)
            m_CompanyName = Value
        End Set
    End Property

    Public Property CompanyAddress1() As String
        Get
            Return m_CompanyAddress1
        End Get

        Set(ByVal Value As String)
            m_CompanyAddress1 = Value
        End Set
    End Property

    Public Property CompanyAddress2() As String
        Get
            Return m_CompanyAddress2
        End Get

        Set(ByVal Value As String)
            m_CompanyAddress2 = Value
        End Set
    End Property

    Public Property CompanyCity() As String
        Get
            Return m_CompanyCity
        End Get

        Set(ByVal Value As String)
            m_CompanyCity = Value
        End Set
    End Property

    Public Property CompanyState() As String
        Get
            Return m_CompanyState
        End Get
        Set(ByVal Value As String)
            m_CompanyState = Value
        End Set
    End Property

    Public Property CompanyZip() As String
        Get
            Return m_CompanyZip
        End Get

        Set(ByVal Value As String)
            m_CompanyZip = Value
        End Set
    End Property

    Public Property CompanyPhone() As String
        Get
            Return m_CompanyPhone
        End Get

        Set(ByVal Value As String)
            m_CompanyPhone = Value
        End Set
    End Property

    Public Property CompanyFax() As String
        Get
            Return m_CompanyFax
        End Get

        Set(ByVal Value As String)
            m_CompanyFax = Value
        End Set
    End Property

    ''' <summary>
    ''' Passed straight to m_PageBuild.SelectPrinter to decide whether the user is asked to choose a
    ''' printer.
    ''' </summary>
    Public Property ShowPrinterSelectDialog() As Boolean
        Get
            Return m_ShowPrinterSelectDialog
        End Get
        Set(ByVal Value As Boolean)
            m_ShowPrinterSelectDialog = Value
        End Set
    End Property

    ''' <summary>
    ''' Number of copies handed to SelectPrinter together with the device name.
    ''' </summary>
    Public Property Copies() As Integer
        Get
            Return m_Copies
        End Get
        Set(ByVal Value As Integer)
            m_Copies = Value
        End Set
    End Property

    ''' <summary>
    ''' Set "Default" or an empty string to use the default device. After PrintForm it holds the
    ''' device name the page builder actually selected.
    ''' </summary>
    Public Property DeviceName() As String
        Get
            Return m_Device
        End Get
        Set(ByVal Value As String)
            m_Device = Value
        End Set
    End Property

    ''' <summary>
    ''' A non-blank value (after trimming) switches PrintForm from printing to writing this PDF
    ''' file.
    ''' </summary>
    Public Property PDFFilename() As String
        Get
            Return m_PDFFilename
        End Get
        Set(ByVal Value As String)
            m_PDFFilename = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a form prepares it for printing. EnableCanGrow is called first, then four named
    ''' options are read. An option only turns its flag on when it exists and its value is exactly
    ''' "Yes"; a missing option or any other value leaves the flag as it was. The getter returns
    ''' Nothing after a Build, because Build disposes the form.
    ''' </summary>
    Public Property FormObject() As DesignForm
        Get
            Return m_FormObject
        End Get

        Set(ByVal Value As DesignForm)
            Dim Opt As clsDesignInvoice.FormOption

            m_FormObject = Value

            ' Called on every assignment, before Build later checks each table's CanGrow flag.
            m_FormObject.EnableCanGrow()

            ' OptionsItem returns Nothing when the template lacks the named option, so each lookup
            ' is tested before its Value is read.
            Opt = m_FormObject.OptionsItem("Print dispatch notes in body")
            If Opt Is Nothing = False Then
                If Opt.Value = "Yes" Then
                    m_PrintDispatchNotesInBody = True
                End If
            End If

            Opt = m_FormObject.OptionsItem("Print location notes in body")
            If Opt Is Nothing = False Then
                If Opt.Value = "Yes" Then
                    m_PrintLocationNotesInBody = True
                End If
            End If

            Opt = m_FormObject.OptionsItem("Print equipment notes")
            If Opt Is Nothing = False Then
                If Opt.Value = "Yes" Then
                    m_PrintEquipmentNotes = True
                End If
            End If

            Opt = m_FormObject.OptionsItem("Print all equipment")
            If Opt Is Nothing = False Then
                If Opt.Value = "Yes" Then
                    m_PrintAllEquipment = True
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Messages coming from Build's exception handler end with the SubStep number of the stage that
    ''' failed, for example "Index was out of range. 16" points at the history field pass.
    ''' </summary>
    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
    End Property


    ''' <summary>
    ''' Returns True on success and also when printer selection is declined, so callers must check
    ''' Cancelled to tell the two apart. It returns False with ErrorDescription set when Build
    ''' fails, when output fails, or when anything throws.
    ''' </summary>
    Public Function PrintForm() As Boolean
        m_Err = ""
        m_Cancelled = False

        Try
            ' Dir returns the file name when the file exists and an empty string when it does not.
            ' An existing PDF with the target name is deleted with Kill before anything is built.
            If PDFFilename.Trim = "" = False Then
                If PDFFilename.Trim = "" = False Then
                    If Len(Dir(PDFFilename)) > 0 Then
                        Kill(PDFFilename)
                    End If
                End If
            End If

            ' "Default" is mapped to an empty name here, so SelectPrinter receives an empty string
            ' in that case.
            If m_Device = "Default" Then
                m_Device = ""
            End If

            Dim OldUnits As System.Drawing.GraphicsUnit = GraphicsUnit.World

            ' No form is built when selection fails. The run is reported as cancelled and as
            ' successful, and m_PageBuild is not cleared on this path.
            If m_PageBuild.SelectPrinter(m_Device, Copies, m_ShowPrinterSelectDialog) = False Then
                m_Cancelled = True
                Return True
            End If

            ' The name the page builder settled on is kept, so DeviceName reflects the printer
            ' actually used.
            m_Device = m_PageBuild.DeviceName

            ' MeasurementGraphics is a shared Graphics object of C1PrintDocument. Its PageUnit is
            ' saved in OldUnits and then switched to pixels because Build's positions and line
            ' heights are computed in that unit.
            m_Graphics = C1.C1Preview.C1PrintDocument.MeasurementGraphics

            OldUnits = m_Graphics.PageUnit
            m_Graphics.PageUnit = GraphicsUnit.Pixel

            ' Build has already sent every page to m_PageBuild when it returns True. The unit is
            ' then restored before the builder prints or writes the PDF.
            If Build() = True Then
                m_Graphics.PageUnit = OldUnits

                If PDFFilename.Trim = "" = False Then
                    If m_PageBuild.PrintPDF(PDFFilename) = False Then
                        m_Err = m_PageBuild.ErrorDescription
                        Return False
                    End If
                Else
                    If m_PageBuild.PrintDocument() = False Then
                        m_Err = m_PageBuild.ErrorDescription
                        Return False
                    End If
                End If

                ' The page builder is cleared after a successful output. On an output failure the
                ' method returns above, before reaching this line.
                m_PageBuild.Clear()

                Return True
            End If

            m_PageBuild.Clear()

            Return False
        Catch ex As Exception
            m_Err = ex.Message

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Walks the form items in order and stops at the first visible one whose name starts with the
    ''' nine characters "Dispatch " including the space. For example, "Dispatch Tech Name 1"
    ''' matches, while an item named just "Dispatch" yields "Dispatch" from Mid and does not. The
    ''' Selected cursor is left on the last item examined.
    ''' </summary>
    Public Function IsVisibleDispatchFields() As Boolean
        Dim i As Integer

        Dim Ret As Boolean = False
        For i = 0 To m_FormObject.ItemCount - 1
            m_FormObject.Selected = i

            If Mid(m_FormObject.FieldName, 1, 9) = "Dispatch " Then
                If m_FormObject.Visible Then
                    Ret = True
                    Exit For
                End If
            End If
        Next

        Return Ret
    End Function

    ''' <summary>
    ''' Fills and renders the form into m_PageBuild in numbered stages. SubStep records the current
    ''' stage so an exception message can name it. It needs m_Graphics, m_Dispatch and m_FormObject;
    ''' if any is Nothing it sets m_Err and returns False before touching the parts list or the
    ''' form.
    ''' </summary>
    Private Function Build() As Boolean
        Dim i As Integer
        Dim LineY As Long
        Dim TopY As Long
        Dim BottomY As Long
        Dim LineHeight As Long
        Dim SubStep As Single = 0
        Dim X As Long
        Dim FontName As String
        Dim FontSize As Integer
        Dim FontBold As Boolean
        Dim FontItalic As Boolean
        Dim FontUnderline As Boolean
        Dim FontColor As Long
        Dim Tx As String

        ' The default result is True. Only the three checks below or the Catch block change it.
        Build = True

        If m_Graphics Is Nothing Then
            m_Err = "Error printing dipatch: the graphics object has not been initialized"
            Return False
        End If

        If m_Dispatch Is Nothing Then
            m_Err = "Error printing dipatch: the dipatch object has not been initialized"
            Return False
        End If

        If m_FormObject Is Nothing Then
            m_Err = "Error printing dipatch: the form object has not been initialized"
            Return False
        End If

        ' The original part count is remembered here. The cleanup after the Try block removes
        ' every line appended during the build by trimming Parts back to this count, even when a
        ' stage threw.
        Dim PartsCount As Integer = m_Dispatch.Parts.Count
        Dim VisibleInBody As Boolean = False
        Dim VisibleEquipment As Boolean = False

        ' Equipment counts as printable when there is at least one record and either "Print all
        ' equipment" is on or at least one record is selected. Setting Bookmark moves the
        ' equipment list's current record, so SelectedItem reads the record at EquipIdx, and the
        ' bookmark is left on the last record visited.
        If m_Equip Is Nothing = False Then
            With m_Equip
                If .RecCount > 0 Then
                    If m_PrintAllEquipment Then
                        VisibleEquipment = True
                    Else
                        VisibleEquipment = False
                        For EquipIdx As Integer = 0 To .RecCount - 1
                            .Bookmark = EquipIdx

                            Dim Item As EquipmentItem = .SelectedItem
                            If Item.Selected Then
                                VisibleEquipment = True
                                Exit For
                            End If
                        Next
                    End If
                Else
                    VisibleEquipment = False
                End If
            End With
        Else
            VisibleEquipment = False
        End If

        ' Becomes True when a visible "Service Request n" field has a non-empty request code. In
        ' that case the TASKS block is only added to the parts table when the dispatch also has an
        ' agreement and subtasks.
        Dim HasTaskField As Boolean = False

        Try
            SubStep = 1

            ' Builds the company block line by line. For example, City "Springfield", State "IL"
            ' and Zip "62701" give the line "Springfield IL  62701", with two spaces before the
            ' zip. The Phone line always appears, while Address2 and Fax lines appear only when
            ' they are non-empty.
            Dim PrintAddress As String = m_CompanyName & vbCrLf & m_CompanyAddress1
            If Len(m_CompanyAddress2) > 0 Then
                PrintAddress = PrintAddress & vbCrLf & m_CompanyAddress2
            End If
            PrintAddress = PrintAddress & vbCrLf & m_CompanyCity & " " & m_CompanyState & "  " & m_CompanyZip
            PrintAddress = PrintAddress & vbCrLf & "Phone: " & m_CompanyPhone
            If Len(m_CompanyFax) > 0 Then
                PrintAddress = PrintAddress & vbCrLf & "Fax: " & m_CompanyFax
            End If

            SubStep = 2

            ' The form's memo is printed as extra wrapped lines after the last part in the
            ' "Attached Parts" table, both in the growth pass and in the drawing pass.
            Dim Memo As String
            Dim PackingList As Boolean
            With m_FormObject
                Memo = .Memo
                PackingList = .PackingList
            End With

            ' Stage 10 fills single-value fields by exact item name. Items whose names match none
            ' of these cases keep whatever text they already had.
            SubStep = 10
            For i = 0 To m_FormObject.ItemCount - 1
                m_FormObject.Selected = i

                Select Case m_FormObject.FieldName
                    Case "Company Address"
                        m_FormObject.Text = PrintAddress

                    Case "Billing Address"
                        m_FormObject.Text = m_Dispatch.BillAddress.LocName & vbCrLf & m_Dispatch.BillAddress.Add1
                        ' Length is used as a Boolean here, so any non-zero length adds the Add2
                        ' line.
                        If m_Dispatch.BillAddress.Add2.Length Then
                            m_FormObject.Text = m_FormObject.Text & vbCrLf & m_Dispatch.BillAddress.Add2
                        End If
                        m_FormObject.Text = m_FormObject.Text & vbCrLf & _
                            m_Dispatch.BillAddress.City & " " & m_Dispatch.BillAddress.State & "  " & m_Dispatch.BillAddress.Zip

                    Case "Shipping Address"
                        m_FormObject.Text = m_Dispatch.Address.LocName & vbCrLf & m_Dispatch.Address.Add1
                        If m_Dispatch.Address.Add2.Length Then
                            m_FormObject.Text = m_FormObject.Text & vbCrLf & m_Dispatch.Address.Add2
                        End If
                        m_FormObject.Text = m_FormObject.Text & vbCrLf & _
                            m_Dispatch.Address.City & " " & m_Dispatch.Address.State & "  " & m_Dispatch.Address.Zip

                    Case "Purchase Order"
                        m_FormObject.Text = m_Dispatch.PurchaseOrder

                    Case "Type"
                        m_FormObject.Text = m_Dispatch.Terms

                    Case "Invoice Number"
                        m_FormObject.Text = m_Dispatch.Invoice

                    Case "Customer Number"
                        m_FormObject.Text = m_Dispatch.Customer

                    ' Writes the literal token "[Page]" rather than a number, because pages are
                    ' only split at the end of Build.
                    Case "Page"
                        m_FormObject.Text = "[Page]"

                    Case "Current Date"
                        m_FormObject.Text = Now.Date.ToShortDateString

                    Case "Job Number"
                        m_FormObject.Text = m_Dispatch.Job

                    Case "Dispatch"
                        m_FormObject.Text = m_Dispatch.Dispatch

                    Case "Location"
                        m_FormObject.Text = m_Dispatch.Location

                    Case "Agreement"
                        m_FormObject.Text = m_Dispatch.Agreement

                    Case "Agreement Type"
                        m_FormObject.Text = m_Dispatch.AgreementType

                    Case "Contract Period"
                        m_FormObject.Text = m_Dispatch.AgreementPeriod

                    ' Phone 1–4 and their labels come from the bill-to contacts at fixed positions
                    ' 0–3. Loc Ph and Contact 1–6 below use the location's contacts at positions
                    ' 0–5.
                    Case "Phone 1"
                        m_FormObject.Text = m_Dispatch.BillAddress.Contacts.Item(0).Phone

                    Case "Phone 1 Label"
                        m_FormObject.Text = m_Dispatch.BillAddress.Contacts.Item(0).Name

                    Case "Phone 2"
                        m_FormObject.Text = m_Dispatch.BillAddress.Contacts.Item(1).Phone

                    Case "Phone 2 Label"
                        m_FormObject.Text = m_Dispatch.BillAddress.Contacts.Item(1).Name

                    Case "Phone 3"
                        m_FormObject.Text = m_Dispatch.BillAddress.Contacts.Item(2).Phone

                    Case "Phone 3 Label"
                        m_FormObject.Text = m_Dispatch.BillAddress.Contacts.Item(2).Name

                    Case "Phone 4"
                        m_FormObject.Text = m_Dispatch.BillAddress.Contacts.Item(3).Phone

                    Case "Phone 4 Label"
                        m_FormObject.Text = m_Dispatch.BillAddress.Contacts.Item(3).Name

                    Case "Loc Ph 1"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(0).Phone

                    Case "Loc Ph 2"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(1).Phone

                    Case "Loc Ph 3"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(2).Phone

                    Case "Loc Ph 4"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(3).Phone

                    Case "Loc Ph 5"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(4).Phone

                    Case "Loc Ph 6"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(5).Phone

                    Case "Contact"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(0).Name

                    Case "Contact 2"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(1).Name

                    Case "Contact 3"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(2).Name

                    Case "Contact 4"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(3).Name

                    Case "Contact 5"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(4).Name

                    Case "Contact 6"
                        m_FormObject.Text = m_Dispatch.Address.Contacts.Item(5).Name

                    Case "Location Notes"
                        m_FormObject.Text = m_Dispatch.Address.Notes
                        ' A note without a line break gets one appended, so a single-line note
                        ' such as "Side door" becomes "Side door" followed by a CRLF. The field
                        ' text therefore always holds at least one line break.
                        If m_FormObject.Text.Contains(vbCrLf) = False Then
                            m_FormObject.Text = m_FormObject.Text & vbCrLf
                        End If

                    Case "Custom 1"
                        m_FormObject.Text = m_Dispatch.Address.Custom1

                    Case "Custom 2"
                        m_FormObject.Text = m_Dispatch.Address.Custom2

                    Case "Custom 3"
                        m_FormObject.Text = m_Dispatch.Address.Custom3

                    Case "Custom 4"
                        m_FormObject.Text = m_Dispatch.Address.Custom4

                    Case "Custom 5"
                        m_FormObject.Text = m_Dispatch.Address.Custom5

                    Case "Custom 6"
                        m_FormObject.Text = m_Dispatch.Address.Custom6

                    Case "Custom 7"
                        m_FormObject.Text = m_Dispatch.Address.Custom7

                    Case "Custom 8"
                        m_FormObject.Text = m_Dispatch.Address.Custom8

                    Case "Custom 9"
                        m_FormObject.Text = m_Dispatch.Address.Custom9

                    Case "Custom 10"
                        m_FormObject.Text = m_Dispatch.Address.Custom10

                    Case "Custom 11"
                        m_FormObject.Text = m_Dispatch.Address.Custom11

                    Case "Custom 12"
                        m_FormObject.Text = m_Dispatch.Address.Custom12

                    Case "Custom 13"
                        m_FormObject.Text = m_Dispatch.Address.Custom13

                    Case "Custom 14"
                        m_FormObject.Text = m_Dispatch.Address.Custom14

                    Case "Custom 15"
                        m_FormObject.Text = m_Dispatch.Address.Custom15

                    Case "Custom 16"
                        m_FormObject.Text = m_Dispatch.Address.Custom16

                    Case "Received Date"
                        ' Date.MinValue marks a received date that was never set, and it prints as
                        ' an empty field.
                        If m_Dispatch.ReceivedDate = Date.MinValue Then
                            m_FormObject.Text = ""
                        Else
                            m_FormObject.Text = m_Dispatch.ReceivedDate.ToShortDateString
                        End If

                    Case "Received By"
                        m_FormObject.Text = m_Dispatch.ReceivedBy

                    Case "Notes"
                        m_FormObject.Text = m_Dispatch.Notes
                        If m_FormObject.Text.Contains(vbCrLf) = False Then
                            m_FormObject.Text = m_FormObject.Text & vbCrLf
                        End If

                    Case "Service Request 1"
                        ' The field text is the code and description joined by a space. VB's And
                        ' evaluates both sides, so ServiceRequest1.Length is read even when the
                        ' field is hidden.
                        m_FormObject.Text = m_Dispatch.ServiceRequest1 & " " & m_Dispatch.ServiceRequestDesc1
                        If m_FormObject.Visible And m_Dispatch.ServiceRequest1.Length > 0 Then
                            HasTaskField = True
                        End If

                    Case "Service Request 2"
                        m_FormObject.Text = m_Dispatch.ServiceRequest2 & " " & m_Dispatch.ServiceRequestDesc2
                        If m_FormObject.Visible And m_Dispatch.ServiceRequest2.Length > 0 Then
                            HasTaskField = True
                        End If

                    Case "Service Request 3"
                        m_FormObject.Text = m_Dispatch.ServiceRequest3 & " " & m_Dispatch.ServiceRequestDesc3
                        If m_FormObject.Visible And m_Dispatch.ServiceRequest3.Length > 0 Then
                            HasTaskField = True
                        End If

                    Case "Service Request 4"
                        m_FormObject.Text = m_Dispatch.ServiceRequest4 & " " & m_Dispatch.ServiceRequestDesc4
                        If m_FormObject.Visible And m_Dispatch.ServiceRequest4.Length > 0 Then
                            HasTaskField = True
                        End If

                    Case "Priority"
                        m_FormObject.Text = m_Dispatch.Priority

                    Case "Zone"
                        m_FormObject.Text = m_Dispatch.Zone

                    Case "Received Time"
                        m_FormObject.Text = StringFormatVB.FormatTime12(m_Dispatch.ReceivedTime)

                    Case "Skill"
                        m_FormObject.Text = m_Dispatch.Skill

                    Case "Called in by"
                        m_FormObject.Text = m_Dispatch.CalledInBy

                    Case "Terms"
                        m_FormObject.Text = m_Dispatch.CustomerTerms

                    Case "Trip Charge"
                        ' "n2" gives two decimals with digit grouping, for example 1500 becomes
                        ' "1,500.00".
                        m_FormObject.Text = Format(m_Dispatch.Address.TripCharge, "n2")

                    Case "Total Travel"
                        ' Travel time per technician runs from DispatchTime to TimeOn, both on
                        ' DispatchDate. A technician is skipped unless the date is set and both
                        ' time strings are non-empty. For example, 08:00 to 08:45 gives DateDiff =
                        ' 45 minutes, 45 / 60 = 0.75, printed as "0.75". The "######0.00" format
                        ' always shows at least one integer digit and two decimals, without
                        ' grouping.
                        If m_Dispatch Is Nothing = False Then
                            Dim TotalHours As Double
                            Dim DispTech As DispatchTech
                            Dim Start, Finish As Date

                            TotalHours = 0

                            For j As Integer = 0 To m_Dispatch.Techs.Count - 1
                                DispTech = m_Dispatch.Techs(j)

                                If DispTech.DispatchDate <> Date.MinValue And DispTech.DispatchTime.Length > 0 And DispTech.TimeOn.Length > 0 Then
                                    Start = StringFormatVB.CombineDateTime(DispTech.DispatchDate, DispTech.DispatchTime)
                                    Finish = StringFormatVB.CombineDateTime(DispTech.DispatchDate, DispTech.TimeOn)
                                    TotalHours = TotalHours + (DateDiff(DateInterval.Minute, Start, Finish) / 60)
                                End If
                            Next

                            m_FormObject.Text = Format(TotalHours, "######0.00")
                        Else
                            m_FormObject.Text = ""
                        End If

                    Case "Total Work"
                        ' Work time runs from TimeOn on DispatchDate to TimeOff on DateOff, so a
                        ' job that ends after midnight is still counted forward. For example, on
                        ' at 22:00 and off at 01:30 the next day gives 210 minutes, which is 3.50
                        ' hours. All four values must be present for a technician to count.
                        If m_Dispatch Is Nothing = False Then
                            Dim TotalHours As Double
                            Dim Start, Finish As Date
                            Dim DispTech As DispatchTech

                            TotalHours = 0
                            For j As Integer = 0 To m_Dispatch.Techs.Count - 1
                                DispTech = m_Dispatch.Techs(j)

                                If DispTech.DispatchDate <> Date.MinValue And DispTech.DateOff <> Date.MinValue And DispTech.TimeOn.Length > 0 And DispTech.TimeOff.Length > 0 Then
                                    Start = StringFormatVB.CombineDateTime(DispTech.DispatchDate, DispTech.TimeOn)
                                    Finish = StringFormatVB.CombineDateTime(DispTech.DateOff, DispTech.TimeOff)
                                    TotalHours = TotalHours + (DateDiff(DateInterval.Minute, Start, Finish) / 60)
                                End If
                            Next

                            m_FormObject.Text = Format(TotalHours, "######0.00")
                        Else
                            m_FormObject.Text = ""
                        End If

                    Case "Receivables Balance"
                        ' Each of the four receivables fields shows its value from SetBalances in
                        ' "n2" form; values never set print as "0.00".
                        m_FormObject.Text = Format(m_Balance, "n2")

                    Case "Receivables Over 30"
                        m_FormObject.Text = Format(m_Over30, "n2")

                    Case "Receivables Over 60"
                        m_FormObject.Text = Format(m_Over60, "n2")

                    Case "Receivables Over 90"
                        m_FormObject.Text = Format(m_Over90, "n2")
                End Select
            Next

            ' Stage 11 blanks every numbered equipment, technician-row and history field before
            ' the passes that refill them, so a slot with no matching record prints empty. The
            ' prefix tests also cover names not listed here: for example, "Dispatch Time On 1"
            ' starts with "Dispatch Time" and "Dispatch Date Off 1" starts with "Dispatch Date",
            ' so both are cleared too.
            SubStep = 11
            For i = 0 To m_FormObject.ItemCount - 1
                m_FormObject.Selected = i

                Tx = m_FormObject.FieldName
                If Mid(Tx, 1, 6) = "Equip " Then
                    m_FormObject.Text = ""
                ElseIf Mid(Tx, 1, 18) = "Dispatch Tech Name" Or _
                    Mid(Tx, 1, 22) = "Dispatch Promised Date" Or _
                    Mid(Tx, 1, 22) = "Dispatch Promised Time" Or _
                    Mid(Tx, 1, 13) = "Dispatch Date" Or _
                    Mid(Tx, 1, 13) = "Dispatch Time" Or _
                    Mid(Tx, 1, 21) = "Dispatch Travel Hours" Or _
                    Mid(Tx, 1, 19) = "Dispatch Work Hours" Or _
                    Mid(Tx, 1, 15) = "Dispatch Status" Or _
                    Mid(Tx, 1, 20) = "Dispatch Total Hours" Or _
                    Mid(Tx, 1, 22) = "Dispatch Promised Time" Then
                    m_FormObject.Text = ""
                ElseIf Mid(Tx, 1, 8) = "History " Then
                    m_FormObject.Text = ""
                End If
            Next

            SubStep = 12
            If m_Dispatch Is Nothing = False Then
                If m_Dispatch.Techs Is Nothing = False Then
                    Dim Idx As Integer

                    Dim DispTech As DispatchTech

                    For i = 1 To m_FormObject.ItemCount - 1
                        m_FormObject.Selected = i

                        Tx = m_FormObject.FieldName()

                        If Mid(Tx, 1, 9) = "Dispatch " Then
                            ' The technician number is taken from the last character alone.
                            ' "Dispatch Tech Name 2" gives Val("2") = 2, TxName "Dispatch Tech
                            ' Name" and Techs(1). A two-digit suffix such as "Dispatch Date 12"
                            ' gives index 2 and TxName "Dispatch Date 1", which matches no case
                            ' below. A non-digit gives Val = 0 and fails the range test.
                            Idx = Val(Mid(Tx, Len(Tx), 1))

                            ' Numbers beyond the technician count leave the field blank from stage
                            ' 11.
                            If (Idx > 0 And Idx <= m_Dispatch.Techs.Count) Then
                                Dim TxName As String = Mid(Tx, 1, Len(Tx) - 2)

                                DispTech = m_Dispatch.Techs(Idx - 1)

                                Select Case TxName
                                    Case "Dispatch Tech Name"
                                        m_FormObject.Text = DispTech.TechName

                                    Case "Dispatch Status"
                                        m_FormObject.Text = DispTech.Status

                                    Case "Dispatch Promised Date"
                                        m_FormObject.Text = DispTech.PromisedDate

                                    Case "Dispatch Promised Time"
                                        m_FormObject.Text = DispTech.TruePromisedTime

                                    Case "Dispatch Date"
                                        ' An unset dispatch date leaves the field at the empty
                                        ' text set in stage 11.
                                        If DispTech.DispatchDate <> Date.MinValue Then
                                            m_FormObject.Text = DispTech.DispatchDate.ToShortDateString
                                        End If

                                    Case "Dispatch Time"
                                        m_FormObject.Text = DispTech.DispatchTime

                                    Case "Dispatch Time On"
                                        m_FormObject.Text = DispTech.TimeOn

                                    Case "Dispatch Date Off"
                                        If DispTech.DateOff <> Date.MinValue Then
                                            m_FormObject.Text = DispTech.DateOff.ToShortDateString
                                        End If

                                    Case "Dispatch Time Off"
                                        m_FormObject.Text = DispTech.TimeOff

                                    Case "Dispatch Travel Hours"
                                        ' A zero hour total prints as an empty field rather than
                                        ' "0.00"; the work and total hours cases below do the
                                        ' same.
                                        Dim TotalHours As Double = DispTech.TravelHours
                                        If TotalHours <> 0 Then
                                            m_FormObject.Text = Format(TotalHours, "######0.00")
                                        Else
                                            m_FormObject.Text = ""
                                        End If

                                    Case "Dispatch Work Hours"
                                        Dim TotalHours As Double = DispTech.WorkHours
                                        If TotalHours <> 0 Then
                                            m_FormObject.Text = Format(TotalHours, "######0.00")
                                        Else
                                            m_FormObject.Text = ""
                                        End If

                                    Case "Dispatch Total Hours"
                                        Dim TotalHours As Double = DispTech.TotalHours
                                        If TotalHours <> 0 Then
                                            m_FormObject.Text = Format(TotalHours, "######0.00")
                                        Else
                                            m_FormObject.Text = ""
                                        End If
                                End Select
                            End If
                        End If
                    Next
                End If
            End If

            SubStep = 13
            ' Stage 13 turns notes into extra lines of the "Attached Parts" table. A line whose
            ' Description starts with "----" is drawn as a separator rule, followed by a heading
            ' line and then the text. Quantity 0 keeps the Quan column empty for these lines,
            ' because the drawing pass only prints non-zero quantities. The lines are removed
            ' again after the build.
            If m_PrintDispatchNotesInBody = True Then
                If m_Dispatch.Notes.Length > 0 Then
                    Dim DPart As DispatchPart

                    DPart = New DispatchPart
                    DPart.Description = "----"
                    DPart.Quantity = 0
                    m_Dispatch.Parts.Add(DPart)

                    DPart = New DispatchPart
                    DPart.Quantity = 0
                    DPart.Description = "DISPATCH NOTES"
                    m_Dispatch.Parts.Add(DPart)

                    DPart = New DispatchPart
                    DPart.Quantity = 0
                    DPart.Description = m_Dispatch.Notes
                    m_Dispatch.Parts.Add(DPart)
                End If
            End If

            If m_PrintLocationNotesInBody = True Then
                ' The location notes block uses the same separator, heading and text sequence as
                ' the dispatch notes block. It is only added when that option is on and the
                ' location actually has notes.
                If m_Dispatch.Address.Notes.Length > 0 Then
                    Dim DPart As DispatchPart

                    DPart = New DispatchPart
                    DPart.Quantity = 0
                    DPart.Description = "----"
                    m_Dispatch.Parts.Add(DPart)

                    DPart = New DispatchPart
                    DPart.Quantity = 0
                    DPart.Description = "LOCATION NOTES"
                    m_Dispatch.Parts.Add(DPart)

                    DPart = New DispatchPart
                    DPart.Quantity = 0
                    DPart.Description = m_Dispatch.Address.Notes
                    m_Dispatch.Parts.Add(DPart)
                End If
            End If

            'Handle tasks
            If HasTaskField = False Or (m_Dispatch.Agreement.Length > 0 And m_Dispatch.Subtasks.Count > 0) Then
                ' Once the condition above lets tasks into the table, the block still needs at
                ' least one non-empty request code. Each request becomes one line of the form
                ' "code-description-Est Time: time", for example "PM-Filter change-Est Time: 1.0",
                ' and empty requests are skipped.
                If m_Dispatch.ServiceRequest1.Length > 0 Or m_Dispatch.ServiceRequest2.Length > 0 Or _
                    m_Dispatch.ServiceRequest3.Length > 0 Or m_Dispatch.ServiceRequest4.Length > 0 Then
                    Dim DPart As DispatchPart

                    DPart = New DispatchPart
                    DPart.Quantity = 0
                    DPart.Description = "----"
                    m_Dispatch.Parts.Add(DPart)

                    DPart = New DispatchPart
                    DPart.Quantity = 0
                    DPart.Description = "TASKS"
                    m_Dispatch.Parts.Add(DPart)

                    If m_Dispatch.ServiceRequest1.Length > 0 Then
                        Tx = m_Dispatch.ServiceRequest1 & "-" & m_Dispatch.ServiceRequestDesc1 & "-" & _
                            "Est Time: " & m_Dispatch.ServiceRequestTime1

                        DPart = New DispatchPart
                        DPart.Quantity = 0
                        DPart.Description = Tx

                        m_Dispatch.Parts.Add(DPart)

                    End If

                    If m_Dispatch.ServiceRequest2.Length > 0 Then
                        Tx = m_Dispatch.ServiceRequest2 & "-" & m_Dispatch.ServiceRequestDesc2 & "-" & _
                            "Est Time: " & m_Dispatch.ServiceRequestTime2

                        DPart = New DispatchPart
                        DPart.Quantity = 0
                        DPart.Description = Tx

                        m_Dispatch.Parts.Add(DPart)

                    End If

                    If m_Dispatch.ServiceRequest3.Length > 0 Then
                        Tx = m_Dispatch.ServiceRequest3 & "-" & m_Dispatch.ServiceRequestDesc3 & "-" & _
                            "Est Time: " & m_Dispatch.ServiceRequestTime3

                        DPart = New DispatchPart
                        DPart.Quantity = 0
                        DPart.Description = Tx

                        m_Dispatch.Parts.Add(DPart)

                    End If

                    If m_Dispatch.ServiceRequest4.Length > 0 Then
                        Tx = m_Dispatch.ServiceRequest4 & "-" & m_Dispatch.ServiceRequestDesc4 & "-" & _
                            "Est Time: " & m_Dispatch.ServiceRequestTime4

                        DPart = New DispatchPart
                        DPart.Quantity = 0
                        DPart.Description = Tx

                        m_Dispatch.Parts.Add(DPart)

                    End If

                    'Handle subtasks
                    Dim objectSubTasks As AgreementSubTasks = m_Dispatch.Subtasks

                    ' The sub-task list is only reachable inside the TASKS block, after the four
                    ' request lines. A blank spacer line and a "SUB-TASKS" heading come first.
                    ' Entries with Level 0 are skipped. A long description gets its own wrapped
                    ' line plus a blank line after it.
                    If objectSubTasks.Count > 0 Then
                        DPart = New DispatchPart
                        DPart.Quantity = 0
                        DPart.Description = ""
                        m_Dispatch.Parts.Add(DPart)

                        DPart = New DispatchPart
                        DPart.Quantity = 0
                        DPart.Description = "SUB-TASKS"
                        m_Dispatch.Parts.Add(DPart)

                        For Each SubTask As AgreementSubTasksBase.SubTask In objectSubTasks
                            If SubTask.Level > 0 Then
                                Dim Part As New DispatchPart
                                Tx = SubTask.Code & "-" & SubTask.Desc & "-" & "Est Time: " & SubTask.Time

                                Part = New DispatchPart
                                Part.Quantity = 0
                                Part.Description = Tx
                                m_Dispatch.Parts.Add(Part)

                                If SubTask.LongDesc.Length > 0 Then
                                    Part = New DispatchPart
                                    Part.Quantity = 0
                                    Part.Description = SubTask.LongDesc
                                    m_Dispatch.Parts.Add(Part)

                                    Part = New DispatchPart
                                    Part.Quantity = 0
                                    Part.Description = ""
                                    m_Dispatch.Parts.Add(Part)
                                End If
                            End If
                        Next

                    End If
                End If
            End If

            SubStep = 14
            ' Stage 14 adds a separator, a "TOOLS NEEDED" heading and one line per tool string,
            ' all after any notes and task blocks. That order is the order in which they print.
            If m_Dispatch.Tools.Count > 0 Then
                Dim DPart As DispatchPart
                Dim S As String

                DPart = New DispatchPart
                DPart.Quantity = 0
                DPart.Description = "----"
                m_Dispatch.Parts.Add(DPart)

                DPart = New DispatchPart
                DPart.Quantity = 0
                DPart.Description = "TOOLS NEEDED"
                m_Dispatch.Parts.Add(DPart)

                For Each S In m_Dispatch.Tools
                    DPart = New DispatchPart
                    DPart.Quantity = 0
                    DPart.Description = S
                    m_Dispatch.Parts.Add(DPart)
                Next
            End If

            SubStep = 15
            ' Stage 15 fills numbered equipment fields only when equipment was found printable
            ' above. "Equip Model 3" gives PrintMe 3 and FieldName "Equip Model". Each printable
            ' record counts PrintMe down by one, and the third printable record supplies the
            ' model. A name whose last character is not a digit makes CInt throw, which ends the
            ' build with step 15 in the message.
            If VisibleEquipment Then
                For i = 0 To m_FormObject.ItemCount - 1
                    m_FormObject.Selected = i

                    Tx = m_FormObject.FieldName
                    If Mid(Tx, 1, 6) = "Equip " Then
                        Dim Loop1 As Integer
                        Dim PrintMe As Integer
                        Dim FieldName As String

                        PrintMe = CInt(Mid(Tx, Len(Tx), 1))
                        FieldName = Mid(Tx, 1, Len(Tx) - 2)

                        For Loop1 = 0 To m_Equip.RecCount - 1
                            ' Bookmark moves the list's current record, and SelectedItem then
                            ' returns that record.
                            m_Equip.Bookmark = Loop1

                            Dim Item As EquipmentItem
                            Item = m_Equip.SelectedItem
                            If Item.Selected = True Or m_PrintAllEquipment = True Then
                                PrintMe = PrintMe - 1
                                If PrintMe = 0 Then
                                    Select Case FieldName
                                        Case "Equip Mfg"
                                            m_FormObject.Text = Item.Mfg
                                        Case "Equip Model"
                                            m_FormObject.Text = Item.Model
                                        Case "Equip Serial"
                                            m_FormObject.Text = Item.Serial
                                        Case "Equip Install"
                                            If Item.Install <> Date.MinValue Then
                                                m_FormObject.Text = Item.Install.ToShortDateString
                                            Else
                                                m_FormObject.Text = ""
                                            End If
                                        Case "Equip Warranty"
                                            If Item.Warranty <> Date.MinValue Then
                                                m_FormObject.Text = Item.Warranty.ToShortDateString
                                            Else
                                                m_FormObject.Text = ""
                                            End If
                                        Case "Equip Agrmt"
                                            m_FormObject.Text = Item.SerAgrNo
                                        Case "Equip Location"
                                            m_FormObject.Text = Item.EquipLoc
                                        Case "Equip Notes"
                                            m_FormObject.Text = Item.Notes
                                        Case "Equip Sort"
                                            m_FormObject.Text = Item.SortCode
                                        Case "Equip Mfg Code"
                                            m_FormObject.Text = Item.Code
                                        Case "Equip Type"
                                            m_FormObject.Text = Item.EqType
                                        Case "Equip ID"
                                            m_FormObject.Text = Item.ID
                                        Case "Equip Custom 1"
                                            m_FormObject.Text = Item.Custom1
                                        Case "Equip Custom 2"
                                            m_FormObject.Text = Item.Custom2
                                        Case "Equip Custom 3"
                                            m_FormObject.Text = Item.Custom3
                                        Case "Equip Custom 4"
                                            m_FormObject.Text = Item.Custom4
                                        Case "Equip Custom 5"
                                            m_FormObject.Text = Item.Custom5
                                        Case "Equip Custom 6"
                                            m_FormObject.Text = Item.Custom6
                                        Case "Equip Custom 7"
                                            m_FormObject.Text = Item.Custom7
                                        Case "Equip Custom 8"
                                            m_FormObject.Text = Item.Custom8
                                    End Select
                                    ' Leaves the record loop after the matching record. When there
                                    ' are fewer printable records than the number asks for, the
                                    ' field keeps the blank text from stage 11.
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Next
            End If

            SubStep = 16
            ' Stage 16 maps "History <field> n" to the nth history record, for example "History
            ' Code 2" gives History(1). Only the last character is used as the number, so numbers
            ' beyond 9 cannot be reached. A number larger than the history count leaves the field
            ' blank.
            For i = 0 To m_FormObject.ItemCount - 1
                m_FormObject.Selected = i

                Tx = m_FormObject.FieldName
                If Mid(Tx, 1, 8) = "History " Then
                    Dim Loop1 As Integer
                    Dim PrintMe As Integer
                    Dim FieldName As String

                    PrintMe = CInt(Mid(Tx, Len(Tx), 1))
                    FieldName = Mid(Tx, 1, Len(Tx) - 2)

                    For Loop1 = 0 To m_Dispatch.History.Count - 1
                        If PrintMe = Loop1 + 1 Then
                            Dim History As HistoryRecordsBase.HistoryRecord

                            History = m_Dispatch.History(Loop1)

                            Select Case FieldName
                                Case "History Invoice"
                                    m_FormObject.Text = History.Invoice
                                Case "History Code"
                                    m_FormObject.Text = History.Code
                                Case "History Desc"
                                    m_FormObject.Text = History.Description
                                Case "History Date"
                                    If History.InvDate <> Date.MinValue Then
                                        m_FormObject.Text = History.InvDate.ToShortDateString
                                    Else
                                        m_FormObject.Text = ""
                                    End If
                                Case "History EPA"
                                    ' EPA is converted with ToString here, so this single field
                                    ' shows zero as "0", unlike the History table's Usage column,
                                    ' which prints zero as blank.
                                    m_FormObject.Text = History.EPA.ToString
                                Case "History Ref"
                                    m_FormObject.Text = History.Reference
                                Case "History Emp"
                                    m_FormObject.Text = History.EmpNo
                            End Select

                            Exit For
                        End If
                    Next
                End If
            Next

            ' Called once all single-field texts are final and before the table growth pass below.
            m_FormObject.PreGrowObjects(m_PageBuild, m_Graphics)

            SubStep = 17
            ' From here to the switch back to page-build output, OutputText is only used to find
            ' how many lines wrapped text needs so the tables can grow. Its return value is the
            ' text it did not place, which drives every Do Until loop. The real drawing happens
            ' after the output type is switched back.
            m_FormObject.OutputType = modDesignInvoice.DesignOutputType.DesignOutputPrerender

            'handle techs card so partsl list grows in correct position
            Dim Test As Boolean
            ' Each table is sized by walking its future rows. Whenever the next row would pass
            ' BottomY, GrowOnCollision is asked to grow the table by one line height. For example,
            ' with Y = 100, height 60 and line height 20, three rows fit; five technicians make
            ' the fourth and fifth rows each grow the table by 20, for 40 in total.
            m_FormObject.Selected = m_FormObject.FieldByName("Techs")
            Test = (m_FormObject.Visible And m_FormObject.CanGrow)

            If Test Then
                TopY = m_FormObject.Y
                BottomY = m_FormObject.Y + m_FormObject.Height
                LineY = TopY

                LineHeight = m_FormObject.LineHeight("Techs", m_Graphics)
                For i = 0 To m_Dispatch.Techs.Count - 1
                    If LineY + LineHeight > BottomY Then
                        BottomY = BottomY + LineHeight

                        m_FormObject.GrowOnCollision("Techs", LineHeight)
                    End If

                    LineY = LineY + LineHeight
                Next
            End If

            m_FormObject.Selected = m_FormObject.FieldByName("Equipment")
            ' Growth is only measured when the table is both visible and marked as able to grow; a
            ' fixed table keeps its designed height and its extra rows are cut off when drawn.
            Test = (m_FormObject.Visible And m_FormObject.CanGrow)

            ' Equipment rows count only printable records. When "Print equipment notes" is on,
            ' each note also takes as many extra wrapped lines as OutputText needs at the full
            ' table width.
            If Test Then
                TopY = m_FormObject.Y
                BottomY = m_FormObject.Y + m_FormObject.Height
                LineY = TopY

                LineHeight = m_FormObject.LineHeight("Equipment", m_Graphics)
                For i = 0 To m_Equip.RecCount - 1
                    m_Equip.Bookmark = i

                    Dim Item As EquipmentItem
                    Item = m_Equip.SelectedItem
                    If Item.Selected = True Or m_PrintAllEquipment = True Then
                        If LineY + LineHeight > BottomY Then
                            BottomY = BottomY + LineHeight

                            m_FormObject.GrowOnCollision("Equipment", LineHeight)
                        End If

                        LineY = LineY + LineHeight

                        If m_PrintEquipmentNotes = True And Item.Notes.Length > 0 Then
                            Dim Notes As String = Item.Notes

                            Do Until Len(Notes) = 0
                                If LineY + LineHeight > BottomY Then
                                    m_FormObject.GrowOnCollision("Equipment", LineHeight)

                                    BottomY = BottomY + LineHeight
                                End If

                                Notes = m_FormObject.OutputText(m_PageBuild, m_Graphics, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, m_FormObject.X, CInt(LineY), m_FormObject.Width, _
                                                m_FormObject.FontName, m_FormObject.FontSize, m_FormObject.FontBold, _
                                                m_FormObject.FontItalic, m_FormObject.FontUnderline, _
                                                m_FormObject.FontColor, Notes, 0, CInt(LineHeight))

                                LineY = LineY + LineHeight
                            Loop
                        End If
                    End If
                Next
            End If

            m_FormObject.Selected = m_FormObject.FieldByName("History")
            Test = (m_FormObject.Visible And m_FormObject.CanGrow)

            ' History rows are one line per record, with no wrapping, so growth depends only on
            ' the record count.
            If Test Then
                TopY = m_FormObject.Y
                BottomY = m_FormObject.Y + m_FormObject.Height
                LineY = TopY

                LineHeight = m_FormObject.LineHeight("History", m_Graphics)

                For i = 0 To m_Dispatch.History.Count - 1
                    If LineY + LineHeight > BottomY Then
                        BottomY = BottomY + LineHeight

                        m_FormObject.GrowOnCollision("History", LineHeight)
                    End If

                    LineY = LineY + LineHeight
                Next
            End If

            ' The font of the "Attached Parts" item is captured once and reused for every column
            ' of the table. TopY and BottomY set here are reused by the drawing pass after Draw.
            m_FormObject.Selected = m_FormObject.FieldByName("Attached Parts")

            X = m_FormObject.X

            TopY = m_FormObject.Y
            BottomY = m_FormObject.Y + m_FormObject.Height
            LineY = TopY

            LineHeight = m_FormObject.LineHeight("Attached Parts", m_Graphics)

            FontName = m_FormObject.FontName
            FontSize = m_FormObject.FontSize
            FontBold = m_FormObject.FontBold
            FontItalic = m_FormObject.FontItalic
            FontUnderline = m_FormObject.FontUnderline
            FontColor = m_FormObject.FontColor

            SubStep = 18
            ' Stage 18 sizes the parts table. A part whose Description column is visible and
            ' non-empty takes one line per wrapped chunk; any other part takes exactly one line.
            ' The memo lines are counted after the parts, so the grown table also has room for
            ' them.
            If m_FormObject.Visible And m_FormObject.CanGrow Then
                Dim Part As DispatchPart
                Dim Column As Integer

                For i = 0 To m_Dispatch.Parts.Count - 1
                    Part = m_Dispatch.Parts.Item(i)

                    If LineY + LineHeight > BottomY Then
                        ' This growth step runs once per part before its description is wrapped.
                        ' The inner loop then grows again for each further wrapped line.
                        m_FormObject.GrowOnCollision("Attached Parts", LineHeight)

                        BottomY = BottomY + LineHeight
                    End If

                    Tx = Part.Description

                    Column = m_FormObject.ColumnByName("Attached Parts", "Description")
                    If m_FormObject.ColumnVisible("Attached Parts", Column) And Len(Tx) > 0 Then
                        Do Until Len(Tx) = 0
                            If LineY + LineHeight > BottomY Then
                                m_FormObject.GrowOnCollision("Attached Parts", LineHeight)

                                BottomY = BottomY + LineHeight
                            End If

                            Tx = m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Attached Parts", Column), _
                             m_FormObject.ColumnX("Attached Parts", Column), CInt(LineY), m_FormObject.ColumnWidth("Attached Parts", Column), FontName, FontSize, FontBold, FontItalic, _
                             FontUnderline, FontColor, Tx, 0, CInt(LineHeight))

                            LineY = LineY + LineHeight
                        Loop
                    Else
                        LineY = LineY + LineHeight
                    End If
                Next

                Column = m_FormObject.ColumnByName("Attached Parts", "Description")
                Tx = Memo

                Do Until Len(Tx) = 0
                    If LineY + LineHeight > BottomY Then
                        m_FormObject.GrowOnCollision("Attached Parts", LineHeight)

                        BottomY = BottomY + LineHeight
                    End If

                    Tx = m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Attached Parts", Column), _
                     m_FormObject.ColumnX("Attached Parts", Column), CInt(LineY), m_FormObject.ColumnWidth("Attached Parts", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                     FontUnderline, FontColor, Tx, 0, CInt(LineHeight))

                    LineY = LineY + LineHeight
                Loop

            End If

            ' Output now goes to the page builder, and the template items are drawn with the
            ' heights grown above.
            m_FormObject.OutputType = modDesignInvoice.DesignOutputType.DesignOutputPageBuild

            SubStep = 19
            ' Draws the form items themselves. The table rows written after this call are placed
            ' inside the table areas that Draw has just rendered.
            m_FormObject.Draw(m_PageBuild, m_Graphics, False, False, "")

            m_FormObject.Selected = m_FormObject.FieldByName("Attached Parts")

            ' Drawing restarts at the parts table's top. BottomY still holds the bottom reached in
            ' the growth pass, so a growable table uses its grown height and a fixed table stops
            ' at its designed height.
            LineY = TopY

            SubStep = 20
            If m_FormObject.Visible Then
                Dim Part As DispatchPart
                Dim Column As Integer

                SubStep = 21
                With m_Dispatch
                    For i = 0 To m_Dispatch.Parts.Count - 1
                        Part = m_Dispatch.Parts.Item(i)

                        Column = m_FormObject.ColumnByName("Attached Parts", "Quan")
                        If m_FormObject.ColumnVisible("Attached Parts", Column) Then
                            ' Quantity and Price are left blank when they are zero or when the
                            ' product is "SUB". This keeps the separator, heading, note and task
                            ' lines added above free of numbers.
                            If Part.Quantity <> 0 And Part.Product <> "SUB" Then
                                m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Attached Parts", Column), _
                                 m_FormObject.ColumnX("Attached Parts", Column), CInt(LineY), m_FormObject.ColumnWidth("Attached Parts", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                                 FontUnderline, FontColor, Format(Part.Quantity, "######0.00"), 0, CInt(LineHeight))
                            End If
                        End If

                        Column = m_FormObject.ColumnByName("Attached Parts", "Price")
                        If m_FormObject.ColumnVisible("Attached Parts", Column) Then
                            If Part.Price <> 0 And Part.Product <> "SUB" Then
                                If m_ExtendPrice = False Then
                                    m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Attached Parts", Column), _
                                    m_FormObject.ColumnX("Attached Parts", Column), CInt(LineY), m_FormObject.ColumnWidth("Attached Parts", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                                    FontUnderline, FontColor, Format(Part.Price, "######0.00"), 0, CInt(LineHeight))
                                Else
                                    m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Attached Parts", Column), _
                                    m_FormObject.ColumnX("Attached Parts", Column), CInt(LineY), m_FormObject.ColumnWidth("Attached Parts", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                                    FontUnderline, FontColor, Format(Part.Price, "######0.00000"), 0, CInt(LineHeight))
                                End If
                            End If
                        End If

                        Column = m_FormObject.ColumnByName("Attached Parts", "Part")
                        If m_FormObject.ColumnVisible("Attached Parts", Column) Then
                            ' Parts flagged NoPrint have their product code shifted 30 units right
                            ' and narrowed by 30, giving an indented look within the same column.
                            If Part.NoPrint = False Then
                                m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Attached Parts", Column), _
                                 m_FormObject.ColumnX("Attached Parts", Column), CInt(LineY), m_FormObject.ColumnWidth("Attached Parts", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                                 FontUnderline, FontColor, Part.Product, 0, CInt(LineHeight))
                            Else
                                m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Attached Parts", Column), _
                                 m_FormObject.ColumnX("Attached Parts", Column) + 30, CInt(LineY), m_FormObject.ColumnWidth("Attached Parts", Column) - 30, FontName, CShort(FontSize), FontBold, FontItalic, _
                                 FontUnderline, FontColor, Part.Product, 0, CInt(LineHeight))
                            End If
                        End If

                        Column = m_FormObject.ColumnByName("Attached Parts", "Warehouse")
                        If m_FormObject.ColumnVisible("Attached Parts", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Attached Parts", Column), _
                             m_FormObject.ColumnX("Attached Parts", Column), CInt(LineY), m_FormObject.ColumnWidth("Attached Parts", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Part.Warehouse, 0, CInt(LineHeight))
                        End If

                        Tx = Part.Description
                        ' A description beginning with "----" is drawn as a horizontal rule at
                        ' mid-line instead of text. For example, LineY 200 with line height 20
                        ' puts the rule at 210. It always advances one line, even when the
                        ' Description column is hidden.
                        If Mid(Tx, 1, 4) = "----" Then
                            Column = m_FormObject.ColumnByName("Attached Parts", "Description")
                            If m_FormObject.ColumnVisible("Attached Parts", Column) Then
                                m_FormObject.OutputSeparator(m_PageBuild, m_Graphics, m_FormObject.ColumnX("Attached Parts", Column), _
                                 CInt(LineY + LineHeight / 2), m_FormObject.ColumnWidth("Attached Parts", Column))
                            End If

                            LineY = LineY + LineHeight
                        Else
                            Column = m_FormObject.ColumnByName("Attached Parts", "Description")
                            If m_FormObject.ColumnVisible("Attached Parts", Column) And Len(Tx) > 0 Then
                                Do Until Len(Tx) = 0
                                    ' Wrapping stops as soon as the next line would pass BottomY.
                                    ' Any remaining text of that description is dropped, and the
                                    ' check after the description then ends the whole parts loop.
                                    If LineY + LineHeight > BottomY Then
                                        Exit Do
                                    End If

                                    Tx = m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Attached Parts", Column), _
                                     m_FormObject.ColumnX("Attached Parts", Column), CInt(LineY), m_FormObject.ColumnWidth("Attached Parts", Column), FontName, FontSize, FontBold, FontItalic, _
                                     FontUnderline, FontColor, Tx, 0, CInt(LineHeight))

                                    LineY = LineY + LineHeight
                                Loop
                            Else
                                LineY = LineY + LineHeight
                            End If
                        End If

                        If LineY + LineHeight > BottomY Then
                            Exit For
                        End If
                    Next
                End With

                SubStep = 22
                Column = m_FormObject.ColumnByName("Attached Parts", "Description")
                Tx = Memo

                ' The memo is written in the Description column directly after the last part line
                ' that was drawn.
                Do Until Len(Tx) = 0
                    Tx = m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Attached Parts", Column), _
                     m_FormObject.ColumnX("Attached Parts", Column), CInt(LineY), m_FormObject.ColumnWidth("Attached Parts", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                     FontUnderline, FontColor, Tx, 0, CInt(LineHeight))

                    LineY = LineY + LineHeight
                Loop

                SubStep = 23
            End If

            m_FormObject.Selected = m_FormObject.FieldByName("Techs")
            ' Technician rows are drawn from the top of the "Techs" item, one row per technician,
            ' and stop at the first row that would pass the table's bottom. Each column is only
            ' written when the template shows it, and unset dates or zero hours print as empty
            ' cells.
            If m_FormObject.Visible Then
                Dim DispTech As DispatchTech

                TopY = m_FormObject.Y
                BottomY = m_FormObject.Y + m_FormObject.Height
                LineY = TopY

                LineHeight = m_FormObject.LineHeight("Techs", m_Graphics)

                FontName = m_FormObject.FontName
                FontSize = m_FormObject.FontSize
                FontBold = m_FormObject.FontBold
                FontItalic = m_FormObject.FontItalic
                FontUnderline = m_FormObject.FontUnderline
                FontColor = m_FormObject.FontColor

                With m_Dispatch.Techs
                    For i = 0 To .Count - 1
                        If LineY + LineHeight > BottomY Then
                            Exit For
                        End If

                        DispTech = .Techs(i)

                        Dim Column As Integer
                        'Tech
                        Column = m_FormObject.ColumnByName("Techs", "Name")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, DispTech.TechName, 0, CInt(LineHeight))
                        End If

                        'Promised Date
                        Column = m_FormObject.ColumnByName("Techs", "Promised Date")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, DispTech.PromisedDate, 0, CInt(LineHeight))
                        End If

                        'Promised Time
                        Column = m_FormObject.ColumnByName("Techs", "Promised Time")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, DispTech.TruePromisedTime, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Techs", "Dispatch Date")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            Tx = ""
                            If DispTech.DispatchDate <> Date.MinValue Then
                                Tx = DispTech.DispatchDate.ToShortDateString
                            End If

                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Tx, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Techs", "Dispatch Time")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, DispTech.DispatchTime, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Techs", "Time On")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, DispTech.TimeOn, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Techs", "Date Off")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            Tx = ""
                            If DispTech.DateOff <> Date.MinValue Then
                                Tx = DispTech.DateOff.ToShortDateString
                            End If

                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Tx, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Techs", "Time Off")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, DispTech.TimeOff, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Techs", "Travel Hours")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            Tx = ""
                            Dim TotalHours As Double = DispTech.TravelHours
                            If TotalHours <> 0 Then
                                Tx = Format(TotalHours, "######0.00")
                            End If

                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Tx, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Techs", "Work Hours")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            Tx = ""
                            Dim TotalHours As Double = DispTech.WorkHours
                            If TotalHours <> 0 Then
                                Tx = Format(TotalHours, "######0.00")
                            End If

                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Tx, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Techs", "Total Hours")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            Tx = ""
                            Dim TotalHours As Double = DispTech.TotalHours
                            If TotalHours <> 0 Then
                                Tx = Format(TotalHours, "######0.00")
                            End If

                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Tx, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Techs", "Status")
                        If m_FormObject.ColumnVisible("Techs", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Techs", Column), _
                             m_FormObject.ColumnX("Techs", Column), CInt(LineY), m_FormObject.ColumnWidth("Techs", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, DispTech.Status, 0, CInt(LineHeight))
                        End If

                        LineY = LineY + LineHeight
                    Next
                End With
            End If

            m_FormObject.Selected = m_FormObject.FieldByName("Equipment")
            ' Only printable equipment records get a row. Reaching the bottom ends the table.
            ' Unset install and warranty dates leave their cells empty rather than printing the
            ' minimum date.
            If m_FormObject.Visible Then
                TopY = m_FormObject.Y
                BottomY = m_FormObject.Y + m_FormObject.Height
                LineY = TopY
                LineHeight = m_FormObject.LineHeight("Equipment", m_Graphics)

                FontName = m_FormObject.FontName
                FontSize = m_FormObject.FontSize
                FontBold = m_FormObject.FontBold
                FontItalic = m_FormObject.FontItalic
                FontUnderline = m_FormObject.FontUnderline
                FontColor = m_FormObject.FontColor

                For i = 0 To m_Equip.RecCount - 1
                    m_Equip.Bookmark = i

                    Dim Item As EquipmentItem
                    Item = m_Equip.SelectedItem
                    If Item.Selected = True Or m_PrintAllEquipment = True Then
                        If LineY + LineHeight > BottomY Then Exit For

                        Dim Column As Integer
                        Column = m_FormObject.ColumnByName("Equipment", "ID")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.ID, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Mfg")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Mfg, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Model")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Model, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Type")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.EqType, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Serial")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Serial, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Mfg Code")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Code, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Installed")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            If Item.Install <> Date.MinValue Then
                                m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                                m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                                FontUnderline, FontColor, Item.Install.ToShortDateString, 0, CInt(LineHeight))
                            End If
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Warranty")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            If Item.Warranty <> Date.MinValue Then
                                m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                                m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                                FontUnderline, FontColor, Item.Warranty.ToShortDateString, 0, CInt(LineHeight))
                            End If
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Agreement")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.SerAgrNo, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Equip Loc")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.EquipLoc, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Sort")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.SortCode, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Custom 1")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Custom1, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Custom 2")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Custom2, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Custom 3")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Custom3, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Custom 4")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Custom4, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Custom 5")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Custom5, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Custom 6")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Custom6, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Custom 7")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Custom7, 0, CInt(LineHeight))
                        End If

                        Column = m_FormObject.ColumnByName("Equipment", "Custom 8")
                        If m_FormObject.ColumnVisible("Equipment", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("Equipment", Column), _
                             m_FormObject.ColumnX("Equipment", Column), CInt(LineY), m_FormObject.ColumnWidth("Equipment", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Item.Custom8, 0, CInt(LineHeight))
                        End If

                        LineY = LineY + LineHeight

                        ' Equipment notes are written left-aligned across the whole table width,
                        ' in the table's own font, on the lines after the record's row. They stop
                        ' silently when the table bottom is reached.
                        If m_PrintEquipmentNotes = True And Item.Notes.Length > 0 Then
                            Dim Notes As String = Item.Notes

                            Do Until Len(Notes) = 0
                                If LineY + LineHeight > BottomY Then
                                    Exit Do
                                End If

                                Notes = m_FormObject.OutputText(m_PageBuild, m_Graphics, modDesignInvoice.DesignInvAlign.DesignInvAlignLeft, m_FormObject.X, CInt(LineY), m_FormObject.Width, _
                                                m_FormObject.FontName, m_FormObject.FontSize, m_FormObject.FontBold, _
                                                m_FormObject.FontItalic, m_FormObject.FontUnderline, _
                                                m_FormObject.FontColor, Notes, 0, CInt(LineHeight))

                                LineY = LineY + LineHeight
                            Loop
                        End If
                    End If
                Next
            End If

            m_FormObject.Selected = m_FormObject.FieldByName("History")
            ' One row per history record, drawn from the table top until a row would pass the
            ' bottom. Zero usage (EPA) and zero invoice amounts print as empty cells.
            If m_FormObject.Visible Then
                TopY = m_FormObject.Y
                BottomY = m_FormObject.Y + m_FormObject.Height
                LineY = TopY

                LineHeight = m_FormObject.LineHeight("History", m_Graphics)

                FontName = m_FormObject.FontName
                FontSize = m_FormObject.FontSize
                FontBold = m_FormObject.FontBold
                FontItalic = m_FormObject.FontItalic
                FontUnderline = m_FormObject.FontUnderline
                FontColor = m_FormObject.FontColor

                For i = 0 To m_Dispatch.History.Count - 1
                    If LineY + LineHeight > BottomY Then
                        Exit For
                    End If

                    Dim History As HistoryRecordsBase.HistoryRecord
                    History = m_Dispatch.History.Item(i)

                    Dim Column As Integer

                    Column = m_FormObject.ColumnByName("History", "Invoice")
                    If m_FormObject.ColumnVisible("History", Column) Then
                        m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("History", Column), _
                         m_FormObject.ColumnX("History", Column), CInt(LineY), m_FormObject.ColumnWidth("History", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                         FontUnderline, FontColor, History.Invoice, 0, CInt(LineHeight))
                    End If

                    Column = m_FormObject.ColumnByName("History", "Code")
                    If m_FormObject.ColumnVisible("History", Column) Then
                        m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("History", Column), _
                         m_FormObject.ColumnX("History", Column), CInt(LineY), m_FormObject.ColumnWidth("History", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                         FontUnderline, FontColor, History.Code, 0, CInt(LineHeight))
                    End If

                    Column = m_FormObject.ColumnByName("History", "Description")
                    If m_FormObject.ColumnVisible("History", Column) Then
                        m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("History", Column), _
                         m_FormObject.ColumnX("History", Column), CInt(LineY), m_FormObject.ColumnWidth("History", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                         FontUnderline, FontColor, History.Description, 0, CInt(LineHeight))
                    End If

                    Column = m_FormObject.ColumnByName("History", "Date")
                    If m_FormObject.ColumnVisible("History", Column) Then
                        Tx = ""
                        If History.InvDate <> Date.MinValue Then
                            Tx = History.InvDate.ToShortDateString
                        End If

                        m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("History", Column), _
                         m_FormObject.ColumnX("History", Column), CInt(LineY), m_FormObject.ColumnWidth("History", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                         FontUnderline, FontColor, Tx, 0, CInt(LineHeight))
                    End If

                    Column = m_FormObject.ColumnByName("History", "Usage")
                    If m_FormObject.ColumnVisible("History", Column) Then
                        Tx = ""
                        If History.EPA <> 0 Then
                            Tx = Format(History.EPA, "n2")
                        End If

                        m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("History", Column), _
                         m_FormObject.ColumnX("History", Column), CInt(LineY), m_FormObject.ColumnWidth("History", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                         FontUnderline, FontColor, Tx, 0, CInt(LineHeight))
                    End If

                    Column = m_FormObject.ColumnByName("History", "Reference")
                    If m_FormObject.ColumnVisible("History", Column) Then
                        m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("History", Column), _
                         m_FormObject.ColumnX("History", Column), CInt(LineY), m_FormObject.ColumnWidth("History", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                         FontUnderline, FontColor, History.Reference, 0, CInt(LineHeight))
                    End If

                    Column = m_FormObject.ColumnByName("History", "Employee")
                    If m_FormObject.ColumnVisible("History", Column) Then
                        m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("History", Column), _
                         m_FormObject.ColumnX("History", Column), CInt(LineY), m_FormObject.ColumnWidth("History", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                         FontUnderline, FontColor, History.EmpNo, 0, CInt(LineHeight))
                    End If

                    Column = m_FormObject.ColumnByName("History", "Emp Name")
                    ' For these two columns, a ColumnByName result of -1 is treated as the
                    ' template not having the column, and the cell is skipped.
                    If Column <> -1 Then
                        If m_FormObject.ColumnVisible("History", Column) Then
                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("History", Column), _
                             m_FormObject.ColumnX("History", Column), CInt(LineY), m_FormObject.ColumnWidth("History", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, History.EmpName, 0, CInt(LineHeight))
                        End If
                    End If

                    Column = m_FormObject.ColumnByName("History", "Inv Amount")
                    If Column <> -1 Then
                        If m_FormObject.ColumnVisible("History", Column) Then
                            Tx = ""
                            If Not History.InvAmount = 0 Then
                                Tx = Format(History.InvAmount, "N2")
                            End If

                            m_FormObject.OutputText(m_PageBuild, m_Graphics, m_FormObject.ColumnAlign("History", Column), _
                             m_FormObject.ColumnX("History", Column), CInt(LineY), m_FormObject.ColumnWidth("History", Column), FontName, CShort(FontSize), FontBold, FontItalic, _
                             FontUnderline, FontColor, Tx, 0, CInt(LineHeight))
                        End If
                    End If

                    LineY = LineY + LineHeight
                Next
            End If

            ' Stage 24 splits the collected output into pages while the graphics unit is set to
            ' pixels. The header position is treated as hundredths of an inch and the second value
            ' as 10.5 inches. For example, at DpiY 96 a header position of 150 gives 144 pixels
            ' and SpaceHeight is 1008.
            SubStep = 24
            Dim Units As GraphicsUnit = m_Graphics.PageUnit
            m_Graphics.PageUnit = GraphicsUnit.Pixel

            Dim SpaceHeight As Integer = CInt(10.5 * m_Graphics.DpiY)
            m_PageBuild.SplitDocument(CInt(m_FormObject.HeaderPosition / 100 * m_Graphics.DpiY), SpaceHeight)

            ' Finishes with NewPage after the split, and the caller's graphics unit is put back
            ' afterwards.
            m_PageBuild.NewPage()

            m_Graphics.PageUnit = Units

            SubStep = 25
        Catch ex As Exception
            Build = False
            m_Err = ex.Message & " " & SubStep.ToString
        End Try

        ' Runs after the Try block, so it also runs when a stage threw. It trims the lines
        ' appended in stages 13–14 from the end of Parts until the original count is restored. For
        ' example, 5 parts plus 3 dispatch-note lines and a tools block with 2 tools make 12, and
        ' 7 lines are removed.
        If PartsCount <> m_Dispatch.Parts.Count Then
            Do Until PartsCount = m_Dispatch.Parts.Count
                m_Dispatch.Parts.RemoveAt(m_Dispatch.Parts.Count - 1)
            Loop
        End If

        ' The form is disposed and released after every build that got past the initial checks. A
        ' second PrintForm without assigning FormObject again therefore fails with the "form
        ' object has not been initialized" message.
        m_FormObject.Dispose()
        m_FormObject = Nothing
    End Function

    ''' <summary>
    ''' Maps an equipment column name to the caption shown for it, and returns any unknown name
    ''' unchanged. "Custom n" takes the label of CustomFields(n - 1) when the collection exists and
    ''' holds any entries; otherwise the caption stays "Custom n". The Custom cases read m_Equip, so
    ''' Equipment must be assigned before they are asked for.
    ''' </summary>
    Public Function EquipColCaption(ByVal ColName As String) As String
        EquipColCaption = ColName

        Select Case ColName
            Case "ID"
                EquipColCaption = "Equip ID"
            Case "Mfg"
                EquipColCaption = "Manufacturer"
            Case "Model"
                EquipColCaption = "Model"
            Case "Type"
                EquipColCaption = "Type"
            Case "Serial"
                EquipColCaption = "Serial #"
            Case "Mfg Code"
                EquipColCaption = "Mfg Code"
            Case "Installed"
                EquipColCaption = "Install Date"
            Case "Warranty"
                EquipColCaption = "Warranty Date"
            Case "Agreement"
                EquipColCaption = "Agreement"
            Case "Equip Loc"
                EquipColCaption = "Location"
            Case "Sort"
                EquipColCaption = "Sort"
            Case "Custom 1"
                If m_Equip.CustomFields Is Nothing = False AndAlso _
                    m_Equip.CustomFields.Count > 0 Then
                    EquipColCaption = m_Equip.CustomFields(0).Label
                End If
            Case "Custom 2"
                If m_Equip.CustomFields Is Nothing = False AndAlso _
                    m_Equip.CustomFields.Count > 0 Then
                    EquipColCaption = m_Equip.CustomFields(1).Label
                End If
            Case "Custom 3"
                If m_Equip.CustomFields Is Nothing = False AndAlso _
                    m_Equip.CustomFields.Count > 0 Then
                    EquipColCaption = m_Equip.CustomFields(2).Label
                End If
            Case "Custom 4"
                If m_Equip.CustomFields Is Nothing = False AndAlso _
                    m_Equip.CustomFields.Count > 0 Then
                    EquipColCaption = m_Equip.CustomFields(3).Label
                End If
            Case "Custom 5"
                If m_Equip.CustomFields Is Nothing = False AndAlso _
                    m_Equip.CustomFields.Count > 0 Then
                    EquipColCaption = m_Equip.CustomFields(4).Label
                End If
            Case "Custom 6"
                If m_Equip.CustomFields Is Nothing = False AndAlso _
                    m_Equip.CustomFields.Count > 0 Then
                    EquipColCaption = m_Equip.CustomFields(5).Label
                End If
            Case "Custom 7"
                If m_Equip.CustomFields Is Nothing = False AndAlso _
                    m_Equip.CustomFields.Count > 0 Then
                    EquipColCaption = m_Equip.CustomFields(6).Label
                End If
            Case "Custom 8"
                If m_Equip.CustomFields Is Nothing = False AndAlso _
                    m_Equip.CustomFields.Count > 0 Then
                    EquipColCaption = m_Equip.CustomFields(7).Label
                End If
        End Select
    End Function
End Class

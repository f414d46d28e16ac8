' Prints dispatch tickets for a list of dispatch IDs, in one of two modes chosen by whether
' Dispatch.rpt exists in the application data folder. When it exists, the printing is left to
' event handlers: one event before the run, one per dispatch and one after. When it is absent,
' each dispatch is loaded with its location, agreement subtasks, history, tools and equipment,
' merged into the designed "Dispatch" form layout and printed through PrintDispatchForm. The
' printer and copy count picked for the first ticket are kept in fields and reused for the rest of
' the run, so the printer dialog appears once per run.
Imports SolveTia.CustomEnums

Public Class PrintDispatchTickets
    Inherits SolveTia.ObjectBase

    ''' <summary>
    ''' m_objPT and m_objQB are used only by being handed to the Receivables lookup when a ticket
    ''' shows balances; they stay Nothing unless the two setter methods are called.
    ''' </summary>
    Private m_objPT As PeachtreeInt = Nothing
    Private m_objQB As QBInterface = Nothing
    ''' <summary>
    ''' An empty value makes the next PrintDispatch show the printer selection dialog; after each
    ''' print it takes the printer the form reports, so later tickets skip the dialog.
    ''' </summary>
    Private m_szDeviceName As String = ""
    ''' <summary>
    ''' Starts at 1 and takes back the copy count the print form returns, so a count chosen in the
    ''' dialog carries over to later tickets on this instance.
    ''' </summary>
    Private m_iCopies As Integer = 1
    ''' <summary>
    ''' PrintDispatches calls GetEnumerator on this collection without checking it, so DispatchList
    ''' has to be set before a run.
    ''' </summary>
    Private m_Dispatches As System.Collections.Specialized.StringCollection = Nothing

    ''' <summary>
    ''' Raised once per dispatch when the report file exists; PrintDispatch then returns True
    ''' whatever the handler does.
    ''' </summary>
    Public Event PrintCrystalDispatch(ByVal Dispatch As String)
    ''' <summary>
    ''' A handler can set Cancel to True to stop the whole run before any dispatch is processed.
    ''' </summary>
    Public Event BeforePrintCrystalDispatches(ByRef Cancel As Boolean)
    Public Event AfterPrintCrystalDispatches()

    Public Sub SetQuickBooksObject(ByRef QB As ObnoFen.QBInterface)
        m_objQB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByRef PT As ObnoFen.PeachtreeInt)
        m_objPT = PT
    End Sub

    Public Property DispatchList() As System.Collections.Specialized.StringCollection
        Get
            DispatchList = m_Dispatches
        End Get
        Set(ByVal value As System.Collections.Specialized.StringCollection)
            m_Dispatches = value
        End Set
    End Property

    Public Sub PrintDispatches()
        Dim bCancel As Boolean


        ' Dir returns an empty string when the file is missing, so a length above zero means the
        ' report file is present.
        If Len(Dir(ApplicationDataPath() & "\Dispatch.rpt", FileAttribute.Normal)) > 0 Then
            'Formatted crystal report
            bCancel = False
            RaiseEvent BeforePrintCrystalDispatches(bCancel)
            If bCancel = True Then
                Exit Sub
            End If
        End If

        'If printer name is blank, determine before starting printing
        m_szDeviceName = ""

        Dim enumDispatches As System.Collections.Specialized.StringEnumerator
        enumDispatches = m_Dispatches.GetEnumerator()

        Do While enumDispatches.MoveNext = True
            ' Blank or whitespace-only entries are skipped, and IDs are trimmed before use.
            If String.IsNullOrEmpty(enumDispatches.Current.Trim) = False Then
                ' A False result from a load failure, a print error or a cancelled dialog stops
                ' the remaining dispatches; cancelling on the second of five leaves three
                ' unprinted.
                If PrintDispatch(enumDispatches.Current.Trim) = False Then
                    Exit Do
                End If
            End If
        Loop

        ' The file check is repeated, so the after event fires only if the file still exists at
        ' the end.
        If Len(Dir(ApplicationDataPath() & "\Dispatch.rpt", FileAttribute.Normal)) > 0 Then
            'Formatted crystal report
            RaiseEvent AfterPrintCrystalDispatches()
        End If
    End Sub


    ''' <summary>
    ''' Returns True when the ticket printed, and always True in report-file mode. Returns False
    ''' when the dispatch or form layout fails to load, on a print error, or when the user cancels.
    ''' The wait cursor is ended on each of these return paths.
    ''' </summary>
    Public Function PrintDispatch(ByVal szDispatch As String) As Boolean


        BeginWaitCursor()

        Dim DispatchObject As DispatchRecord
        Dim EquipmentObject As Equipment
        Dim objDispatchPrint As PrintDispatchForm

        Dim bRet As Boolean = False


        If Len(Dir(ApplicationDataPath() & "\Dispatch.rpt", FileAttribute.Normal)) = 0 Then

            'Load the required objects for printing
            DispatchObject = New DispatchRecord

            With DispatchObject
                'Set active connection string
                .SetConnection(m_objProperties.ConnectionObject)
                .SetProperties(m_objProperties)

                If .Load(szDispatch) = False Then
                    EndWaitCursor()
                    ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Unable to open dispatch")
                    Return False
                End If
                .FillLocation()
                .FillBillLocation()
                .FillAgreementSubtasks()
                .FillHistory(8)
                .FillTools()
            End With


            EquipmentObject = New Equipment
            EquipmentObject.SetProperties(m_objProperties)
            ' Equipment is first loaded for the customer and location, then the items attached to
            ' this dispatch and its invoice are loaded.
            EquipmentObject.Load(DispatchObject.Customer, DispatchObject.Location)
            EquipmentObject.LoadAttached(szDispatch, DispatchObject.Invoice)


            Dim frmObj As New DesignForm
            frmObj.SetConnection(m_objProperties.ConnectionObject)
            frmObj.WorkingFolder = ApplicationDataPath()
            frmObj.FormName = "Dispatch"
            If frmObj.Load = False Then
                EndWaitCursor()
                ShowMessageBox(frmObj.ErrorDescription, MsgBoxStyle.Critical, "Error loading Dispatch Form")
                Return False
            End If
            objDispatchPrint = New PrintDispatchForm
            With objDispatchPrint
                .FormObject = frmObj
                .Dispatch = DispatchObject
                .Equipment = EquipmentObject
                .CompanyName = m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyName)
                .CompanyAddress1 = m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyAddr1)
                .CompanyAddress2 = m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyAddr2)
                .CompanyCity = m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyCity)
                .CompanyState = m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyState)
                .CompanyZip = m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyZip)
                .CompanyPhone = m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyPhone)
                .CompanyFax = m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyFax)
                .ExtendedPrice = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvExtPriceDecBool)
                .PDFFilename = ""
                .Copies = m_iCopies

                ' Receivables are queried only when the form layout displays balances.
                If .BalancesVisible() = True Then
                    Dim CustomerObject As Receivables

                    CustomerObject = New Receivables()
                    CustomerObject.SetConnection(m_objProperties.ConnectionObject)
                    CustomerObject.SetProperties(m_objProperties)
                    CustomerObject.SetPeachtreeObject(m_objPT)
                    CustomerObject.SetQuickBooksObject(m_objQB)
                    CustomerObject.LogonDate = LogonDate

                    Dim dDue As Double
                    Dim dOverLimit As Double
                    Dim dOver30 As Double
                    Dim dOver60 As Double

                    ' The return value is the amount due; dOverLimit, dOver30 and dOver60 are
                    ' passed into the call and then handed on to SetBalances.
                    dDue = CustomerObject.RecCustomerBalance(DispatchObject.Customer, 0, 0, dOverLimit, dOver30, dOver60, 0, 0, True)
                    .SetBalances(dDue, dOverLimit, dOver30, dOver60)

                    CustomerObject.Dispose()
                End If

                ' On the first ticket of a run, the dialog opens with the locally configured
                ' dispatch printer preselected.
                If String.IsNullOrEmpty(m_szDeviceName) = True Then
                    .ShowPrinterSelectDialog = True
                    .DeviceName = SolveTia.ESCBase.ESCBase.LocalProperties.DispatchPrinter
                Else
                    .ShowPrinterSelectDialog = False
                    .DeviceName = m_szDeviceName
                End If
                bRet = .PrintForm()
                ' Reading the printer and copies back keeps the user's dialog choices for the
                ' following tickets.
                m_szDeviceName = .DeviceName
                m_iCopies = .Copies

                If bRet = False Then
                    ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error printing dispatch")

                Else

                    ' A print that succeeded but reports Cancelled still returns False, so
                    ' PrintDispatches stops the run.
                    If .Cancelled = True Then bRet = False

                End If

            End With

            EndWaitCursor()

            PrintDispatch = bRet

        Else

            'Crystal report
            RaiseEvent PrintCrystalDispatch(szDispatch)
            EndWaitCursor()

            ' In report-file mode, success is assumed once the event has been raised.
            PrintDispatch = True

        End If

    End Function

End Class

' Collects a vendor, a pay-to date and an optional tax reporting type, then opens a payables
' bill-payment dialog in automatic tax-payment mode. LedgerPaySalesTax is the entry point. It
' checks the "Pay Tax" privilege for the logon name, then opens the form modally and passes on its
' connection, properties, user and logon date. The form's Load fills the vendor list through that
' connection, so SetConnection should be called before ShowDialog.
Option Strict Off
Option Explicit On

Imports SolveTia.Models

Friend Class frmLedgerPaySalesTax
    Inherits System.Windows.Forms.Form
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As RENBEDORProperties
    Private m_szUser As String = ""
    ''' <summary>
    ''' Defaults to today's date with no time part, so the date picker has a value even when
    ''' LogonDate is never set.
    ''' </summary>
    Private m_LogonDate As DateTime = Now.Date

    Public Property LogonDate() As DateTime
        Get
            Return m_LogonDate
        End Get
        Set(ByVal Value As DateTime)
            m_LogonDate = Value
        End Set
    End Property

    Public Property CurrentUser() As String
        Get
            CurrentUser = m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    ' ********************************************************************************
    '  SetConnection
    ' ********************************************************************************
    Public Sub SetConnection(ByRef Conn As Object)

        ' CType raises InvalidCastException if Conn holds some other type, while Nothing passes
        ' through as Nothing.
        m_Conn = CType(Conn, SolveTia.DatabaseConnection)
    End Sub

    ' ********************************************************************************
    '  SetProperties
    ' ********************************************************************************
    Public Sub SetProperties(ByRef PropObj As RENBEDORProperties)
        m_Prop = PropObj
    End Sub

    Private Sub btnBegin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBegin.Click
        ' A vendor is checked first, then the date. Either failure shows a message and returns
        ' without opening the payment dialog.
        If cbVendor.Value.Length = 0 Then
            Call ShowMessageBox("You must select a vendor.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        If dtpDate.Value Is Nothing Then
            Call ShowMessageBox("A date is required", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If

        ' The payment dialog gets the same connection, properties and user, so it works within
        ' this session, with AutoPay and the tax pay type set before it is shown.
        With New PayablesPayBills
            .SetConnection(m_Conn)
            .SetProperties(m_Prop)
            .CurrentUser = m_szUser
            .AutoPay = True
            .PayType = IPayablesPayBills.EnumPayType.PayTypeTax
            ' The reporting type is optional, and PayTaxType is left unset when nothing is chosen.
            ' For example, picking "FUTA" gives the string form of the PRRTFUTA integer, which
            ' CInt and CType turn back into the enum value.
            If Len(cbReportingType.Value) > 0 Then
                .PayTaxType = CType(CInt(cbReportingType.Value), PayrollEarningModel.PRReportingType)
            End If
            .Vendor = cbVendor.Value
            .PayToDate = CType(dtpDate.Value, Date)
            .ShowDialog()
        End With
    End Sub

    Private Sub frmLedgerPaySalesTax_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        cbVendor.SetConnection(m_Conn)
        cbVendor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Vendor, "", "", False)
        ' The picker starts at the logon date, which is today unless the caller supplied another
        ' date.
        dtpDate.Value = m_LogonDate

        With cbReportingType
            ' Each entry's value is the enum's integer as a string, the reverse of the conversion
            ' in btnBegin_Click. "Sales Tax" maps to PRRTNone.
            .AddNameValue("Sales Tax", CInt(PayrollEarningModel.PRReportingType.PRRTNone).ToString(), False)
            .AddNameValue("Federal Tax Deposit", CInt(PayrollEarningModel.PRReportingType.PRRTFederalDeposit).ToString(), False)
            .AddNameValue("State Income Tax", CInt(PayrollEarningModel.PRReportingType.PRRTStateTax).ToString(), False)
            .AddNameValue("Local Income Tax", CInt(PayrollEarningModel.PRReportingType.PRRTLocalTax).ToString(), False)
            .AddNameValue("Secondary Local Tax", CInt(PayrollEarningModel.PRReportingType.PRRTSecondaryLocalTax).ToString(), False)
            .AddNameValue("Other Tax", CInt(PayrollEarningModel.PRReportingType.PRRTOtherTax).ToString(), False)
            .AddNameValue("SDI", CInt(PayrollEarningModel.PRReportingType.PRRTSDI).ToString(), False)
            .AddNameValue("FUTA", CInt(PayrollEarningModel.PRReportingType.PRRTFUTA).ToString(), False)
            .AddNameValue("SUI", CInt(PayrollEarningModel.PRReportingType.PRRTSUI).ToString(), False)
            .AddNameValue("Advance EIC", CInt(PayrollEarningModel.PRReportingType.PRRTAdvanceEIC).ToString(), False)
        End With
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp("Pay Tax")
    End Sub
End Class

''' <summary>
''' Checks privileges and opens the pay-tax form. It holds the same session state as the form and
''' hands it over when shown.
''' </summary>
Public Class LedgerPaySalesTax
    Implements ILedgerPaySalesTax

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As RENBEDORProperties
    Private m_szUser As String = ""
    Private m_LogonDate As DateTime = Now.Date

    Public Property CurrentUser() As String Implements ILedgerPaySalesTax.CurrentUser
        Get
            CurrentUser = m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Sub SetConnection(ByRef Conn As Object) Implements ILedgerPaySalesTax.SetConnection
        m_Conn = CType(Conn, SolveTia.DatabaseConnection)
    End Sub

    Public Sub SetProperties(ByRef PropObj As RENBEDORProperties) Implements ILedgerPaySalesTax.SetProperties
        m_Prop = PropObj
    End Sub

    Public Sub ShowDialog() Implements ILedgerPaySalesTax.ShowDialog
        Dim objSecure As ISecurity

        ' The privilege name matches the help topic used by the form. When CheckPrivilege returns
        ' False, the form is never created.
        objSecure = New Security
        objSecure.ConnectionObject = m_Conn
        objSecure.LogonName = m_szUser
        If objSecure.CheckPrivilege("Pay Tax", False) = False Then
            Exit Sub
        End If

        ' The properties are set before the form's ShowDialog, because its Load handler reads the
        ' connection and logon date as soon as it is displayed.
        With New frmLedgerPaySalesTax
            .SetConnection(m_Conn)
            .SetProperties(m_Prop)
            .CurrentUser = m_szUser
            .LogonDate = m_LogonDate
            .ShowDialog()
        End With
    End Sub

    Public Property LogonDate() As DateTime Implements ILedgerPaySalesTax.LogonDate
        Get
            Return m_LogonDate
        End Get
        Set(ByVal Value As DateTime)
            m_LogonDate = Value
        End Set
    End Property

End Class

' Shows a frmPayrollTimeEntryFlowBegin dialog for choosing a payroll week and keeps the chosen
' begin and end dates after the form is gone. ShowDialog builds a fresh form on each call, hands
' it the properties, copies DateBegin and DateEnd only when the user confirms with OK, and then
' disposes the form. The two read-only properties therefore hold the last confirmed dates, or the
' default Date value if none has been confirmed yet.
Imports SolveTia

#Region " OVERVIEW "
'   Like all other wrappers, this class provides a hook into the application components.
'   This object will present a PayrollTimeEntryFlow screen for business use.
#End Region
Public Class PayrollTimeEntryFlowBegin
    Inherits System.Object
    Implements IPayrollTimeEntryFlowBegin

    '-------------------------------------------------------------------------------
    '   Data
    '-------------------------------------------------------------------------------
    Dim m_DateBegin As Date
    Dim m_DateEnd As Date
    '-------------------------------------------------------------------------------
    '   Construction/Destruction
    '-------------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()
    End Sub

    '-------------------------------------------------------------------------------
    '   Implementation
    '-------------------------------------------------------------------------------
    Public ReadOnly Property DateBegin() As Date Implements IPayrollTimeEntryFlowBegin.DateBegin
        Get
            Return m_DateBegin
        End Get
    End Property
    Public ReadOnly Property DateEnd() As Date Implements IPayrollTimeEntryFlowBegin.DateEnd
        Get
            Return m_DateEnd
        End Get
    End Property

    ''' <summary>
    ''' Returns True only on OK; after any other result the stored dates keep their earlier values.
    ''' </summary>
    Public Function ShowDialog(ByRef Prop As RENBEDORProperties) As Boolean Implements IPayrollTimeEntryFlowBegin.ShowDialog
        Dim setupForm As frmPayrollTimeEntryFlowBegin
        Dim Changed As Boolean

        Changed = False
        setupForm = New frmPayrollTimeEntryFlowBegin
        With setupForm
            .SetProperties(Prop)

            If (.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                Changed = True
                ' The dates are copied before Dispose below, while the form and its controls still
                ' exist.
                m_DateBegin = .DateBegin
                m_DateEnd = .DateEnd
            End If
            .Dispose()
        End With
        setupForm = Nothing

        ShowDialog = Changed

    End Function


End Class

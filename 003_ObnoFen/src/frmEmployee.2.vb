Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports SolveTia
Imports ESCSuppNet2
Imports ESCSuppNet
Imports ADODB
Imports TaskDialogInterop
Imports ObnoFen.QBInterfaceConstants
Imports ObnoFen.NativeConstants
Imports C1.Win.C1FlexGrid


Partial Friend Class frmEmployee
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, because on the finalizer path they
        ' may already have been collected.
        If disposing Then
            ' This stays Nothing when the designer added no container-owned components.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

    '** Declarations

    ''' <summary>
    ''' Unlike the other references, this one is created with the form rather than starting as
    ''' Nothing.
    ''' </summary>
    Private m_objJournalRelationalNameValue As New JournalRelationalNameValue

    Private m_bEditMode As Boolean = False
    Private m_LogonName As String = ""
    Private m_PayrollDisabled As Boolean = False
    Private m_EmpNoOrg As String = ""
    Private m_EnableMaps As Boolean = False
    Private m_okBusy As Boolean = False

End Class

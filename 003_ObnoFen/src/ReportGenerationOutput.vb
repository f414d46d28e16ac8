' Collects report settings and accounting-package objects from the caller, then copies them onto a
' modal report form and shows it. The caller sets OrderBy, SeparateLocations, SelectedRecordCount
' and the QuickBooks or Peachtree object before calling ShowForm, because ShowForm reads the
' fields only at that moment. Objects that were never set reach the form as Nothing.
' m_objProperties, m_LogonName and m_LogonDate come from ObjectBase.
Imports Microsoft.VisualBasic
Imports System
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReportGenerationOutput
    Inherits ObjectBase
    Private m_OrderBy As String = ""
    Private m_objPT As PeachtreeInt = Nothing
    Private m_objQB As QBInterface = Nothing
    Private m_SelectedRecordCount As Integer
    Private m_SeparateLocations As Boolean = False

    ''' <summary>
    ''' Write-only here, so ShowForm is the only place that reads this value.
    ''' </summary>
    Public WriteOnly Property SeparateLocations() As Boolean
        Set(ByVal value As Boolean)
            m_SeparateLocations = value
        End Set
    End Property

    Public Property SelectedRecordCount() As Integer
        Get
            SelectedRecordCount = m_SelectedRecordCount
        End Get
        Set(ByVal Value As Integer)
            m_SelectedRecordCount = Value
        End Set
    End Property

    Public Property OrderBy() As String
        Get
            OrderBy = m_OrderBy
        End Get
        Set(ByVal sOrderBy As String)
            m_OrderBy = sOrderBy
        End Set
    End Property

    Public Sub SetQuickBooksObject(ByRef QB As QBInterface)
        m_objQB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByRef PT As PeachtreeInt)
        m_objPT = PT
    End Sub

    ''' <summary>
    ''' Each call builds a new form, so no form state carries over between calls. ShowDialog blocks
    ''' until the user closes the form, and Dispose then releases it.
    ''' </summary>
    Public Sub ShowForm()
        'UPGRADE_NOTE: Object frm may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        With New frmReportGenerationOutput
            .SetProperties(m_objProperties)
            .LogonName = m_LogonName
            .LogonDate = m_LogonDate
            .OrderBy = m_OrderBy
            .SeparateLocations = m_SeparateLocations

            .SelectedRecordCount = m_SelectedRecordCount
            .SetQuickBooksObject(m_objQB)
            .SetPeachtreeObject(m_objPT)

            .ShowDialog()
            .Dispose()
        End With
    End Sub
End Class

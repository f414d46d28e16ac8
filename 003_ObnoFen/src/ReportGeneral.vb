Imports C1.C1Excel
Imports System.Runtime.InteropServices
Imports SolveTia
Imports SolveTia.StringUtil

<ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class ReportGeneral
    Inherits ReportInterface

    ''' <summary>
    ''' Members take implicit values 0 through 12 in declaration order, so inserting or reordering
    ''' one shifts the value of every member after it.
    ''' </summary>
    Public Enum ReportsEnum
        AgreementSummary
        BaySummary
        ContractorActivity
        ContractorSummary
        InventoryListing
        ShortInventoryListing
        ProjectContracts
        LocationSummary
        ProjectSummary
        VendorSummary
        BayLeasing
        CampusLeasing
        YearEnd
    End Enum


#Region " Private Variables "

    Private m_ReportType As ReportsEnum
#End Region

#Region " Constructors "

    Public Sub New()
    End Sub
#End Region

#Region " Destructor "
#End Region

#Region " Properties "

    Public Property ReportType() As ReportsEnum
        Get
            Return m_ReportType
        End Get
        Set(ByVal Value As ReportsEnum)
            m_ReportType = Value
        End Set
    End Property
#End Region

#Region " Methods "
    ''' <summary>
    ''' Returns the earliest InvenAct date as text, or an empty string when the table has no rows.
    ''' </summary>
    Private Function FirstDateInInventory() As String
        Dim rs As New Recordset
        Dim sReturn As String = ""

        With rs
            ' Ascending sort with TOP 1 yields the earliest date.
            .Open("SELECT TOP 1 [Date] FROM InvenAct ORDER BY [Date]", m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not .EOF Then
                ' "short date" follows the current culture.
                sReturn = Format(.Fields("Date").Value, "short date")
            Else
                sReturn = ""
            End If
            .Close()
        End With
        Return sReturn
    End Function

#End Region

End Class

' Declares the controls and per-instance state of a Windows Forms form whose designer-generated
' class is split into partial parts. The controls are Friend WithEvents, so Handles clauses
' elsewhere in the class can bind to them. The private fields hold objects shared across the
' form's methods.
Imports SolveTia
Imports SolveTia.Support
Imports C1.C1Excel
Imports TXTextControl
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmEmployee
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabRaises As System.Windows.Forms.TabPage
    Friend WithEvents gridRaises As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tabPhoto As System.Windows.Forms.TabPage
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents tabDocuments As System.Windows.Forms.TabPage
    Friend WithEvents ctlDocs As ctlAttachedDocuments
    Friend WithEvents cbCommissionCode As ctlADOFillCombo
    Friend WithEvents lblCommissionCode As System.Windows.Forms.Label
    Friend WithEvents tbQBSalesRepName As System.Windows.Forms.TextBox
    Friend WithEvents lblQBSalesRepName As System.Windows.Forms.Label

    ' member variables
    Private m_objConn As SolveTia.DatabaseConnection
    Private m_objProperties As ESCProperties
    Private m_QB As QBInterface
    Private m_PT As PeachtreeInt
    ''' <summary>
    ''' These combos are also WithEvents, so assigning a new instance moves any Handles-bound
    ''' handlers from the old combo to the new one.
    ''' </summary>
    Friend WithEvents m_WageItem As ctlADOFillCombo
    Friend WithEvents m_AddDedItem As ctlADOFillCombo
    Friend WithEvents m_TaxItem As ctlADOFillCombo
    Friend WithEvents m_Dept As ctlADOFillCombo
    ''' <summary>
    ''' Typed as Object, so member calls on it need late binding and resolve only at run time.
    ''' </summary>
    Private m_ActiveGrid As Object
    Private m_Employee As EmployeeRecord
    Private m_Photo As Drawing.Bitmap

End Class

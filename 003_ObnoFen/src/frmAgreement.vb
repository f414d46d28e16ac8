' Declares the partial form class frmAgreement, derived from clsFormBase, with its toolbar, label
' and ObnoFen controls and the private fields that hold its state; no logic runs here. Members
' marked WithEvents let Handles clauses in the class bind to their events, and Friend members can
' be reached from anywhere in the same assembly.
Imports System.Math
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmAgreement
    Inherits clsFormBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The toolbar manager and the three dock areas below it are separate WithEvents fields, so
    ''' each one's events can be handled on its own.
    ''' </summary>
    Friend WithEvents toolbarEstimate As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents UltraToolbarsDockArea8 As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraToolbarsDockArea5 As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraToolbarsDockArea6 As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ctlAttachedDocuments As ObnoFen.ctlAttachedDocuments
    Friend WithEvents lblChanged As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents Activities As ObnoFen.ActivitiesToolbar
    Friend WithEvents tsSchedule As ObnoFen.AgreementTaskSchedule
    Friend WithEvents tbReserveBalance As ObnoFen.ctlFloatingText
    Friend WithEvents lblReserveBalance As System.Windows.Forms.Label

    ''' <summary>
    ''' Typed as Object, so any control can be stored here or in m_EditCtl, but calls through them
    ''' need a cast or late binding.
    ''' </summary>
    Friend m_Ctl As Object
    Private m_bEditMode As Boolean
    Private m_Prop As ESCProperties
    Private m_Agreement As Agreement
    Private m_NameValue As JournalRelationalNameValue
    Private m_Lic As LansaZo
    Private m_PT As PeachtreeInt
    Private m_QB As QBInterface
    Private m_LogonName As String
    Private m_LogonDate As Date
    Private m_PriceCode As String
    Private m_PriceDigits As Integer
    Private m_EstimatedBill As Double
    Private m_EstimatedCost As Double
    Private m_CloseOnSave As Boolean
    Private m_CustomerLoad As String
    Private m_LocationLoad As String
    Private m_AgreementLoad As String
    Private m_bChanged As Boolean
    Private m_bEditingExistingAgr As Boolean
    Friend m_EditCtl As Object
    Private m_bClosed As Boolean
    ''' <summary>
    ''' Uses the nested EditModeEnum and is kept apart from the Boolean m_bEditMode, so the two
    ''' values can differ.
    ''' </summary>
    Private m_EditMode As frmAgreement.EditModeEnum
    Friend WithEvents m_JobClass As ObnoFen.ctlADOFillCombo
    Friend WithEvents m_JobClassExt As ObnoFen.ctlAutoFillCombo
    Friend WithEvents m_ItemEditorInv As ObnoFen.ctlAutoFillText
    Friend WithEvents m_ItemEditorEst As ObnoFen.ctlAutoFillText
    Friend WithEvents m_Warehouse As ObnoFen.ctlADOFillCombo
    Friend WithEvents m_Description As ObnoFen.ctlAutoFillText
End Class

' Declares the state of a form that derives from clsFormBase: the logon date and name, the form
' type, edit, modified, closed and scanning flags, and handles to fill controls and a timer.
#Region "Imports..."
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSalesInvoicing
    Inherits ObnoFen.clsFormBase

#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
#End Region

#Region "Variables..."

    ''' <summary>
    ''' Friend and typed as Object, so other code in the assembly can reach it, and calls through it
    ''' bind late.
    ''' </summary>
    Friend m_Ctl As Object
    Private m_Prop As ESCProperties
    Private m_Lic As LansaZo

    Private m_LogonDate As Date
    Private m_LogonName As String

    Private m_FormType As SalesInvoicing.FormTypeEnum

    Private m_NameValue As JournalRelationalNameValue

    Private m_PT As PeachtreeInt

    Private m_QB As QBInterface

    Private m_bEditMode As Boolean

    Private m_Modified As Boolean

    Private m_bShowDialog As Boolean
    Private m_bClosed As Boolean

    Private m_CustomerLoad As String

    Private m_LocationLoad As String

    Private m_Scanning As Boolean

    ''' <summary>
    ''' WithEvents lets methods attach with Handles, and assigning a new instance moves those
    ''' handlers to it.
    ''' </summary>
    Friend WithEvents m_Warehouse As ctlADOFillCombo
    Friend WithEvents m_FlatRate As ctlADOFillCombo
    Friend WithEvents m_Description As ctlAutoFillText
    Friend WithEvents m_TimerOpenOtherScreen As Timer

    ''' <summary>
    ''' Dim at class level makes these fields Private.
    ''' </summary>
    Dim m_szInvoice As String
    Dim m_szType As String

#End Region

End Class

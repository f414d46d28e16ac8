' Declares the instance state of the frmCustomerEntry partial class, which derives from
' clsFormBase: a CustomerRecord, an ESCProperties value, load, edit and close flags, separate
' change flags for customer and location, and references typed as PeachtreeInt, QBInterface and
' ILansaZo.
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCustomerEntry
    Inherits ObnoFen.clsFormBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Typed as Object and declared Friend, so any code in the assembly can read or replace it.
    ''' </summary>
    Friend m_Ctl As Object
    Private m_Prop As ESCProperties
    Private m_Customer As CustomerRecord
    Private m_bSeparateTabNotes As Boolean
    Private m_szCustomer As String
    Private m_bCustomerLoaded As Boolean
    Private m_EditMode As Boolean
    Friend m_EditCtl As Object
    ''' <summary>
    ''' Separate from m_bLocationChanged, so customer and location changes are tracked
    ''' independently.
    ''' </summary>
    Private m_bCustomerChanged As Boolean
    Private m_bLocationChanged As Boolean
    Private m_szCurrentLocation As String
    Private m_objPT As PeachtreeInt
    Private m_objQB As QBInterface
    Private m_CurrentUser As String
    Private m_bClosed As Boolean
    Private m_CloseOnSave As Boolean
    Private m_CustomerLoad As String
    Private m_LocationLoad As String
    Private m_EnableMaps As Boolean
    Private m_Password As String
    Private m_Security As String
    Private m_Lic As SolveTia.Interfaces.ILansaZo
    Private bToolbarBusy As Boolean
    Private m_LastAddedLocation As String
End Class

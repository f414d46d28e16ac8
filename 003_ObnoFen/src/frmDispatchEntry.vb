Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinTree

Partial Public Class frmDispatchEntry
    Inherits clsFormBase

    'PRIVATE MEMBER VARIABLES:
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Being a String, the leading zeros are part of the value and matching against it is done as
    ''' text.
    ''' </summary>
    Private Const BILLMASTER As String = "00001" 'Moved this Constant from DISPTECH.FRM back to here...
    Private frmAssist As RouteOptimizerForm


    ''' <summary>
    ''' Starts at zero when the form is created.
    ''' </summary>
    Private m_iMapTimerCount As Integer
    Private m_objProperties As RENBEDORProperties

    Private m_objPT As PeachtreeInt
    Private m_objQB As QBInterface
    ''' <summary>
    ''' Typed as Object, so calls made through it bind at run time and a member it lacks fails only
    ''' when that call runs.
    ''' </summary>
    Private m_objMapPoint As Object

    'SPLIT-LOC DISPATCH ENHANCEMENT:
    ''' <summary>
    ''' Date fields start at Date.MinValue until set, so an unset value is distinguishable only by
    ''' comparing with it.
    ''' </summary>
    Private m_dtOptimizedDate As Date

End Class

' Stores a license object and two interface objects given through its setters, then hands them,
' together with the logon name and properties, to a new modal setup form. The setters must be
' called before ShowForm for the form to receive these objects.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.UltraWinGrid
Imports ESCUtilCS.AdminUtil
Imports System.Management
Imports System.DirectoryServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class SystemSetup
    Inherits ObjectBase

    Public Sub New()

    End Sub

#Region "Public/Friend Variables"

    Private m_License As LansaZo
    ''' <summary>
    ''' Both interface fields start as Nothing, so the form receives Nothing unless the matching
    ''' setter ran first.
    ''' </summary>
    Private m_PT As PeachtreeInt = Nothing
    Private m_QB As QBInterface = Nothing


#End Region
    Public Sub SetQuickbooksObject(ByRef QBObject As QBInterface)
        m_QB = QBObject
    End Sub
    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_PT = PTObject
    End Sub
    Public Sub SetLicense(ByRef objLic As LansaZo)
        m_License = objLic
    End Sub


    ''' <summary>
    ''' Builds a new form on each call and blocks until that dialog closes.
    ''' </summary>
    Public Sub ShowForm()
        Dim frmNew As New frmSetupESC
        frmNew.LogonName = m_LogonName
        frmNew.SetLicense(m_License)
        frmNew.SetQuickbooksObject(m_QB)
        frmNew.SetPeachtreeObject(m_PT)
        frmNew.SetProperties(m_objProperties)
        frmNew.ShowDialog()

    End Sub

End Class

' Wraps one frmDispatchSchedule instance and exposes its settings, selections and events to
' callers, so they never touch the form itself. Setter methods and properties forward straight to
' the inner form, and its Closed and print events are re-raised unchanged. Callers supply the
' Peachtree, QuickBooks and properties objects and the initial values before ShowForm, which picks
' the screen mode and shows the form modally or modelessly. Dispose closes and releases the form,
' and after that no other member can be used.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class DispatchScheduleForm

#Region "Form Helpers"

    ''' <summary>
    ''' The form is created with the wrapper and declared WithEvents so the Handles clauses below
    ''' can relay its events. Every member dereferences it, so it must stay non-Nothing until
    ''' Dispose.
    ''' </summary>
    Private WithEvents m_frmDispatchSchedule As New frmDispatchSchedule
    Private m_Prop As ESCProperties = Nothing

#End Region

#Region "Interface"

    Public Event PrintCrystalDispatch As DispatchScheduleFormDelegate.PrintCrystalDispatch
    Public Event Closed As DispatchScheduleFormDelegate.Closed

    Public Event BeforePrintCrystalDispatches As DispatchScheduleFormDelegate.BeforePrintCrystalDispatches
    Public Event AfterPrintCrystalDispatches As DispatchScheduleFormDelegate.AfterPrintCrystalDispatches

    Public Sub SetDefaultDisplayMode(ByVal mode As DefaultDisplayModeEnum)

        Me.m_frmDispatchSchedule.SetDefaultDisplayMode(mode)

    End Sub

    Private Sub m_frm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_frmDispatchSchedule.Closed

        RaiseEvent Closed()

    End Sub

    Public Sub Dispose()

        ' Any exception from Close is swallowed so that Dispose and the release of the reference
        ' still happen.
        Try
            Me.m_frmDispatchSchedule.Close()
        Catch ex As Exception
        End Try
        Me.m_frmDispatchSchedule.Dispose()
        ' Clearing the WithEvents field also detaches the Handles relays. Any later call on this
        ' wrapper then throws NullReferenceException.
        Me.m_frmDispatchSchedule = Nothing

    End Sub


    Public Property LogonDate() As Date
        Get
            Return Me.m_frmDispatchSchedule.LogonDate
        End Get
        Set(ByVal value As Date)
            Me.m_frmDispatchSchedule.LogonDate = value
        End Set
    End Property


    Public Property LogonName() As String
        Get
            Return Me.m_frmDispatchSchedule.LogonName
        End Get
        Set(ByVal value As String)
            Me.m_frmDispatchSchedule.LogonName = value
        End Set
    End Property
    Public Sub SetPeachtreeObject(ByRef PT As PeachtreeInt)

        Me.m_frmDispatchSchedule.SetPeachtreeObject(PT)

    End Sub

    Public Sub SetPropertiesObject(ByVal objProperties As ESCProperties)

        Me.m_Prop = objProperties
        Me.m_frmDispatchSchedule.SetPropertiesObject(objProperties)

    End Sub

    Public Sub SetQuickBooksObject(ByRef QB As QBInterface)
        Me.m_frmDispatchSchedule.SetQuickBooksObject(QB)
    End Sub

    ''' <summary>
    ''' The search flag chooses between DispatchSearch and DispatchSchedule screen modes. Modal
    ''' display returns True only when the dialog ends with OK, so Cancel gives False. Modeless
    ''' display returns True at once because Show does not block.
    ''' </summary>
    Public Function ShowForm(ByVal bModal As Boolean, ByVal bSearchMode As Boolean) As Boolean

        Me.m_frmDispatchSchedule.IsModal = bModal

        If (bSearchMode = True) Then
            Me.m_frmDispatchSchedule.Mode = frmDispatchSchedule.eScreenMode.DispatchSearch
        Else
            Me.m_frmDispatchSchedule.Mode = frmDispatchSchedule.eScreenMode.DispatchSchedule
        End If

        If bModal Then
            If Me.m_frmDispatchSchedule.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Return True
            Else
                Return False
            End If
        Else
            Me.m_frmDispatchSchedule.Show()
            Return True
        End If
    End Function

    ''' <summary>
    ''' These values are handed unchanged to the inner form's SetDefaultDisplayMode.
    ''' </summary>
    Public Enum DefaultDisplayModeEnum
        Active = 1
        Completed = 2
    End Enum

    Private Sub m_frmDispatchSchedule_AfterPrintCrystalDispatches() Handles m_frmDispatchSchedule.AfterPrintCrystalDispatches

        RaiseEvent AfterPrintCrystalDispatches()

    End Sub

    ''' <summary>
    ''' Cancel is ByRef, so a subscriber that sets it to True passes that value back through this
    ''' relay to the inner form.
    ''' </summary>
    Private Sub m_frmDispatchSchedule_BeforePrintCrystalDispatches(ByRef Cancel As Boolean) Handles m_frmDispatchSchedule.BeforePrintCrystalDispatches

        RaiseEvent BeforePrintCrystalDispatches(Cancel)

    End Sub

    Private Sub m_frmDispatchSchedule_PrintCrystalDispatch(ByVal Dispatch As String) Handles m_frmDispatchSchedule.PrintCrystalDispatch

        RaiseEvent PrintCrystalDispatch(Dispatch)

    End Sub

    ''' <summary>
    ''' This reads the inner form's current selection at call time, for example after a modal
    ''' ShowForm returns.
    ''' </summary>
    Public ReadOnly Property SelectedDispatch() As String
        Get
            Return Me.m_frmDispatchSchedule.SelectedDispatch
        End Get
    End Property

    Public ReadOnly Property SelectedCounter() As String
        Get
            Return Me.m_frmDispatchSchedule.SelectedCounter
        End Get
    End Property

    Public Sub SetFocus()

        Me.m_frmDispatchSchedule.Focus()

    End Sub

    Public Property InitialCustomer() As String
        Get
            Return Me.m_frmDispatchSchedule.InitialCustomer
        End Get
        Set(ByVal value As String)
            Me.m_frmDispatchSchedule.InitialCustomer = value
        End Set
    End Property


    Public Property InitialLocation() As String
        Get
            Return Me.m_frmDispatchSchedule.InitialLocation
        End Get
        Set(ByVal value As String)
            Me.m_frmDispatchSchedule.InitialLocation = value
        End Set
    End Property

#End Region

End Class

' Wraps a receivables payments form so a host can show it modeless, modal, or embedded in another
' window. ShowForm creates the form kept in m_frm, and the embedding, focus, toolbar, transaction
' and Customer members all act on it, so ShowForm must run first. ShowDialog uses its own form and
' leaves m_frm alone. The form's Closed event is passed on as this class's Closed event.
Option Explicit On

Imports SolveTia.Models

Public Class ReceivablesPayments
    Inherits ObjectBase

    Public Event Closed As ReceivablesPaymentEvents.Closed
    Private WithEvents m_frm As frmReceivablesPaymentsInh
    Private m_PT As PeachtreeInt = Nothing
    Private m_QB As QBInterface = Nothing
    Private m_Lic As LansaZo
    Private m_hWnd As IntPtr

    Public Sub ShowForm()
        m_frm = New frmReceivablesPaymentsInh
        With m_frm
            .LogonName = LogonName
            .LogonDate = LogonDate
            .SetProperties(m_objProperties)
            .Show()
        End With
    End Sub

    Public Sub ShowDialog()
        Dim frm As New frmReceivablesPayments
        With frm
            .LogonName = LogonName
            .LogonDate = LogonDate
            .SetProperties(m_objProperties)
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Hides the form's toolbar, reparents its window, then fits it to the new parent; ReSize
    ''' reuses the stored handle.
    ''' </summary>
    Public Sub SetParentWindow(ByVal hWnd As IntPtr)
        m_frm.HideToolbar()
        Me.m_hWnd = hWnd
        Call modAPI.SetParent(m_frm.Handle, hWnd)
        Call ReSize()
    End Sub

    Public Sub SetFocus()
        Try
            m_frm.SetFocus()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ReSize()
        Dim MDIrect As modAPI.RECT
        If m_frm Is Nothing Then Exit Sub
        ' A client rectangle starts at 0,0, so Right and Bottom are the parent's inner width and
        ' height.
        Call modAPI.GetClientRect(Me.m_hWnd, MDIrect)
        Call m_frm.SetSize(MDIrect.Right, MDIrect.Bottom)
    End Sub

    Private Sub m_frm_Closed(sender As Object, e As System.EventArgs) Handles m_frm.Closed
        RaiseEvent Closed()
    End Sub

    Public Function IsCurrentTransaction() As Boolean
        Return m_frm.IsCurrentTransaction
    End Function

    Public Sub SetLicenseObject(ByRef Lic As LansaZo)
        m_Lic = Lic
    End Sub

    Public Function ToolbarCommand(ByVal szCommand As String) As Boolean
        Return m_frm.ToolbarCommand(szCommand)
    End Function

    Public Sub Dispose()
        If Not m_frm Is Nothing Then
            ' Closes the form only if it is still open, then clears m_frm so a second Dispose does
            ' nothing.
            If Not m_frm.IsClosed Then m_frm.Close()
            m_frm.Dispose()
            m_frm = Nothing
        End If
    End Sub

    Public Property Customer As String
        Get
            Return m_frm.Customer
        End Get
        Set(value As String)
            ' Instead of assigning a value, packs the customer into one launch field group of a
            ' receivables payments activity and hands it to the form.
            Dim activity As New ReportViewActivityModel() With
                {
                    .ActivityID = ReportViewActivityModel.ActivityIDEnum.ReceivablesPayments
                }
            Dim launchFields As New ReportViewActivityFieldsModel()
            launchFields.Fields.Add(
                New ReportViewActivityFieldModel() With
                    {.Value = value, .ParamType = ReportViewActivityFieldModel.ParamEnum.Customer}
                )
            activity.LaunchValues.Add(launchFields)
            m_frm.HandleMessage(activity)
        End Set
    End Property
End Class

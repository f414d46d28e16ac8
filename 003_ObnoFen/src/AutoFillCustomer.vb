' A customer picker control that pairs a name box (tbName) with a digits-only number box
' (tbNumber). SetProperties must be called first: it binds tbName's lookup to the connection, and
' CustomerSearch later reads the connection from the same properties object. Choices reach the
' host through the LoadCustomer event, which is raised from the search dialog, from leaving tbName
' with a changed value, or from leaving tbNumber with a changed number. m_OrgCust and tbNumber.Tag
' hold the values seen on entry, so that leaving a box unchanged raises nothing.
Imports ADODB
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports SolveTia

Public Class AutoFillCustomer

    Private m_Prop As RENBEDORProperties
    Private m_SearchType As CustSearch.CustSearchTypeEnum = CustSearch.CustSearchTypeEnum.CustomerLocation
    Private m_OrgCust As String = ""
    ''' <summary>
    ''' True only while the search dialog is open; tbName_Leave checks it so that focus moving to
    ''' the dialog does not raise LoadCustomer from the leave handler.
    ''' </summary>
    Private m_Searching As Boolean = False
    ''' <summary>
    ''' When True, SetNumberProperties makes tbNumber read-only as soon as it holds text.
    ''' </summary>
    Private m_AutoLockNumber As Boolean = False
    Private m_DefaultSearch As Integer = 2
    Public Event LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String)
    Public Event BeforeSeachBox()
    Public Property DefaultSearch() As Integer
        Get
            Return m_DefaultSearch
        End Get
        Set(ByVal value As Integer)
            m_DefaultSearch = value
        End Set
    End Property
    Public Property AutoLockNumber() As Boolean
        Get
            Return m_AutoLockNumber
        End Get
        Set(ByVal value As Boolean)
            m_AutoLockNumber = value
        End Set
    End Property
    Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
        'Perform a cleanup
        m_Prop = Nothing
        MyBase.OnHandleDestroyed(e)
    End Sub
    Public Property AutoFillCustomerSearchType() As CustSearch.CustSearchTypeEnum
        Get
            Return m_SearchType
        End Get
        Set(ByVal value As CustSearch.CustSearchTypeEnum)
            m_SearchType = value
        End Set
    End Property
    ''' <summary>
    ''' Must run before any drop-down search, because CustomerSearch reads m_Prop.ConnectionObject.
    ''' The lookup is limited to rows whose CustomerInactive is 0, and RequireListEntry is set on
    ''' tbName.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop

        tbName.SetConnection(m_Prop.ConnectionObject)
        tbName.SetNameValue("Customer", "FullName", "CustNo")
        tbName.AutoFillFilter = "CustomerInactive = 0"
        tbName.AutoFillFilterField = "CustomerInactive"
        tbName.RequireListEntry = True
    End Sub
    Private Sub CustomerSearch(ByVal DefaultValue As String)

        RaiseEvent BeforeSeachBox()

        Dim oCustSearch As CustSearch

        m_Searching = True
        oCustSearch = New CustSearch
        With oCustSearch
            .SetSearch(DefaultValue)
            .SearchType = m_SearchType
            .DefaultSearch = m_DefaultSearch
            ' LoadCustomer is raised only when Show returns True. Its handlers run first, and
            ' tbNumber is then copied from tbName.Value, so it shows whatever the name box holds
            ' afterwards.
            If .Show(m_Prop.ConnectionObject, m_Prop) Then
                RaiseEvent LoadCustomer(.CustomerNumber, .LocationNumber)
                Number = tbName.Value
            End If
        End With

        oCustSearch = Nothing

        ' The flag is cleared before focus returns to tbName, so later leaves of the name box are
        ' checked as usual.
        m_Searching = False

        tbName.Focus()
    End Sub
    Public Property Value() As String
        Get
            Return tbName.Value
        End Get
        Set(ByVal Value As String)
            ' Both boxes get the same value, and m_OrgCust is set as well, so leaving tbName
            ' without editing it raises no LoadCustomer.
            tbName.Value = Value
            tbNumber.Text = Value
            SetNumberProperties()
            m_OrgCust = Value
        End Set
    End Property
    ''' <summary>
    ''' An empty number box is always made editable. A non-empty one is locked only when
    ''' AutoLockNumber is True; otherwise its ReadOnly state is left as it was.
    ''' </summary>
    Private Sub SetNumberProperties()
        If (tbNumber.TextLength = 0) Then
            tbNumber.ReadOnly = False
        Else
            If (m_AutoLockNumber) Then
                tbNumber.ReadOnly = True
            End If
        End If
    End Sub
    Public Overrides Property Text() As String
        Get
            Return tbName.Text
        End Get
        Set(ByVal Value As String)
            tbName.Text = Value

            ' The number box follows tbName.Value rather than the text that was set.
            tbNumber.Text = tbName.Value
            SetNumberProperties()

            ' The baseline is reset only for an empty string; any other text keeps the earlier
            ' m_OrgCust, so a later leave compares against that value.
            If (Value = "") Then
                m_OrgCust = ""
            End If
        End Set
    End Property
    Public ReadOnly Property TextLength() As Integer
        Get
            Return tbName.TextLength
        End Get
    End Property
    Public Property SelectionLength() As Integer
        Get
            Return tbName.SelectionLength
        End Get
        Set(ByVal value As Integer)
            tbName.SelectionLength = value
        End Set
    End Property
    Public Property SelectionStart() As Integer
        Get
            Return tbName.SelectionStart
        End Get
        Set(ByVal value As Integer)
            tbName.SelectionStart = value
        End Set
    End Property
    Public Property Lines() As String()
        Get
            Return tbName.Lines
        End Get
        Set(ByVal value As String())
            tbName.Lines = value
        End Set
    End Property
    Public Property TextAlign() As HorizontalAlignment
        Get
            Return tbName.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            tbName.TextAlign = value
        End Set
    End Property
    Public Property HideSelection() As Boolean
        Get
            Return tbName.HideSelection
        End Get
        Set(ByVal value As Boolean)
            tbName.HideSelection = value
        End Set
    End Property
    Public Property MaxLength() As Integer
        Get
            Return tbName.MaxLength
        End Get
        Set(ByVal value As Integer)
            tbName.MaxLength = value
        End Set
    End Property
    Public Property SelectedText() As String
        Get
            Return tbName.SelectedText
        End Get
        Set(ByVal value As String)
            tbName.SelectedText = value
        End Set
    End Property
    Public Property CharacterCasing() As CharacterCasing
        Get
            Return tbName.CharacterCasing
        End Get
        Set(ByVal value As CharacterCasing)
            tbName.CharacterCasing = value
        End Set
    End Property
    Public Shadows Property [ReadOnly]() As Boolean
        Get
            Return tbName.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            tbName.ReadOnly = value
            ' A later SetNumberProperties call unlocks tbNumber again once it is empty, so this
            ' lock on the number box is not permanent.
            tbNumber.ReadOnly = value
        End Set
    End Property
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        ' The control's height is forced to match the name box on every resize.
        Me.Height = tbName.Height
        MyBase.OnResize(e)
    End Sub
    Public Property Number() As String
        Get
            Return tbNumber.Text()
        End Get
        Set(ByVal Value As String)
            tbNumber.Text() = Value
            SetNumberProperties()
        End Set
    End Property
    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        MyBase.OnLeave(e)
    End Sub
    Private Sub tbName_DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String) Handles tbName.DropDown
        ' The text passed by the drop-down seeds the search dialog; ReturnValue is not set.
        CustomerSearch(DefaultValue)
    End Sub
    Public Property AcceptsReturn() As Boolean
        Get
            Return tbName.AcceptsReturn
        End Get
        Set(ByVal value As Boolean)
            tbName.AcceptsReturn = value
        End Set
    End Property
    Public Property AcceptsTab() As Boolean
        Get
            Return tbName.AcceptsTab
        End Get
        Set(ByVal value As Boolean)
            tbName.AcceptsTab = value
        End Set
    End Property
    Public ReadOnly Property CanFocus() As Boolean
        Get
            Return tbName.CanFocus
        End Get
    End Property
    Public Property DisconnectedMode() As Boolean
        Get
            Return tbName.DisconnectedMode
        End Get
        Set(ByVal value As Boolean)
            tbName.DisconnectedMode = value
        End Set
    End Property

    Private Sub tbNumber_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNumber.Enter
        'This control gets the focus
        tbNumber.Tag = tbNumber.Text
    End Sub
    Private Sub tbNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbNumber.KeyPress
        'Added to prevent any non-numeric input in the customer number field
        If (Not IsNumeric(e.KeyChar) And e.KeyChar <> Chr(8)) Then
            e.Handled = True
        End If
    End Sub
    Private Sub tbNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNumber.Leave
        Try
            If (tbNumber.ReadOnly = False) Then
                ' Tag holds the text from when the box was entered, so only a changed, non-empty
                ' number is loaded. For example, "42" becomes "0000042" and is raised with an
                ' empty location.
                If (tbNumber.Text <> tbNumber.Tag And tbNumber.TextLength > 0 And IsNumeric(tbNumber.Text) = True) Then
                    Dim szCustomer As String = Format(CInt(tbNumber.Text), "0000000")
                    RaiseEvent LoadCustomer(szCustomer, "")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub tbName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbName.Enter
        m_OrgCust = tbName.Value
    End Sub

    Private Sub tbName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbName.Leave
        ' LoadCustomer fires only if the value differs from the one seen on entry, is non-empty
        ' and no search is open.
        If (m_OrgCust <> tbName.Value And Len(tbName.Value) > 0 And m_Searching = False) Then
            RaiseEvent LoadCustomer(tbName.Value, "")
            ' The value is checked again because LoadCustomer handlers run first and may have
            ' cleared it.
            If (Len(tbName.Value) > 0) Then
                Number = tbName.Value
            End If
        End If
    End Sub
End Class

' Wraps a single frmMapPoint form in a plain class. Callers drive the map through method calls and
' listen for its events without handling the form directly. Most public members pass their
' arguments unchanged to the same-named member of the wrapped form, so ByRef outputs such as
' RetCode, Lat and Lng are filled by the form and reach the caller. The form's events are caught
' by WithEvents handlers and raised again as this class's own events. The form is created in the
' constructor and is closed and disposed in Dispose.
Option Strict Off
Option Explicit On

Imports ObnoFen.clsImages
Public Class MapPointForm
    ''' <summary>
    ''' Created once in the constructor and shared by every member. WithEvents lets the Handles
    ''' clauses below receive its events.
    ''' </summary>
    Private WithEvents m_frm As frmMapPoint
    Private m_hWnd As IntPtr
    Public Sub New()
        m_frm = New frmMapPoint
    End Sub

    ''' <summary>
    ''' Each event uses a delegate type from MapPointFormEvents and is raised only from the matching
    ''' handler for the wrapped form, so subscribers see events in the order the form fires them.
    ''' </summary>
    Public Event Closed As MapPointFormEvents.Closed
    Public Event MapResized As MapPointFormEvents.MapResized
    Public Event MapClickReturn As MapPointFormEvents.MapClickReturn
    Public Event MapDontUpdateMobile As MapPointFormEvents.MapDontUpdateMobile
    Public Event TogglePin As MapPointFormEvents.TogglePin

    Public Function ImageEnumToSymbol(ByVal Index As clsImages.eImage) As Short
        Return m_frm.ImageEnumToSymbol(Index)
    End Function


    Public Sub SetParentControl(ByVal hWnd As IntPtr)
        m_frm.SetParentControl(hWnd)
    End Sub

    Public Sub ClearParentControl()
        m_frm.ClearParentControl()
    End Sub

    ''' <summary>
    ''' Returns without doing anything when the wrapped form is Nothing; otherwise the four values
    ''' go to the form's MoveWindow unchanged.
    ''' </summary>
    Public Sub Move(ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer)
        If m_frm Is Nothing Then Exit Sub
        m_frm.MoveWindow(Left, Top, Width, Height)
    End Sub


    Public Sub ShowForm()
        m_frm.Show()
    End Sub

    
    ''' <summary>
    ''' Turns the form's FormClosed into the argument-free Closed event, so subscribers do not
    ''' receive the sender or the close reason.
    ''' </summary>
    Private Sub m_frm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_frm.FormClosed
        RaiseEvent Closed()
    End Sub

    Public Sub CloseMap()
        m_frm.CloseMap()
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_frm.SetProperties(Prop)
    End Sub

    ''' <summary>
    ''' The name from the form's click notification is passed on unchanged to subscribers.
    ''' </summary>
    Private Sub m_frm_MapClickReturn(ByVal Name As String) Handles m_frm.MapClickReturn
        RaiseEvent MapClickReturn(Name)
    End Sub

    Private Sub m_frm_MapDontUpdateMobile() Handles m_frm.MapDontUpdateMobile
        RaiseEvent MapDontUpdateMobile()
    End Sub

    Private Sub m_frm_MapResized() Handles m_frm.MapResized
        RaiseEvent MapResized()
    End Sub

    ''' <summary>
    ''' Sets the form's Allowclose flag before CloseMap runs, then disposes the form. The forwarding
    ''' members still target that same disposed instance afterwards, so the wrapper cannot be shown
    ''' or used again.
    ''' </summary>
    Public Sub Dispose()
        m_frm.Allowclose = True
        m_frm.CloseMap()
        m_frm.Dispose()

    End Sub

    ''' <summary>
    ''' All arguments are ByRef and pass straight through, so any change the form makes to key, the
    ''' address parts or RetCode is seen by the caller. The Boolean result comes from the form.
    ''' </summary>
    Public Function GotoAddress(ByRef key As String, ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef RetCode As Short) As Boolean
        Return m_frm.GotoAddress(key, Address, City, State, Zip, RetCode)
    End Function

    Public Function ActiveMap() As Object
        Return m_frm.ActiveMap()
    End Function

    Public Function GotoLatLong(ByRef key As String, ByRef LatLong As Integer, ByRef LngLong As Integer) As Boolean
        Return m_frm.GotoLatLong(key, LatLong, LngLong)
    End Function
    Public Function GetLatLongByKey(ByRef key As String, ByRef Lat As Integer, ByRef Lng As Integer) As Boolean
        Return m_frm.GetLatLongByKey(key, Lat, Lng)
    End Function

    Public Function GotoPushpinByKey(ByRef key As String) As Boolean
        Return m_frm.GotoPushpinByKey(key)
    End Function

    Public Function ZoomToPushpinByKey(ByRef key As String) As Boolean
        Return m_frm.ZoomToPushpinByKey(key)
    End Function

    Public Function CheckKeyExists(ByRef key As String) As Boolean
        Return m_frm.CheckKeyExists(key)
    End Function

    ''' <summary>
    ''' StartRoute, AddWayPoint and CalculateRoute are separate forwards; this class adds no
    ''' ordering or state of its own between them.
    ''' </summary>
    Public Sub StartRoute()
        m_frm.StartRoute()
    End Sub

    Public Sub AddWayPoint(ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef Lat As Integer, ByRef Lng As Integer, ByRef RetCode As Short)
        m_frm.AddWayPoint(Address, City, State, Zip, Lat, Lng, RetCode)
    End Sub

    Public Sub CalculateRoute()
        m_frm.CalculateRoute()
    End Sub

    Public Sub PlotStart(ByRef LineColor As Integer, ByRef Symbol As clsImages.eImage)
        m_frm.PlotStart(LineColor, Symbol)
    End Sub

    ''' <summary>
    ''' When omitted, SymbolOverride defaults to eImageNone, and that value is passed to the form as
    ''' is.
    ''' </summary>
    Public Sub PlotAdd(ByRef key As String, ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef Lat As Integer, ByRef Lng As Integer, ByRef RetCode As Short, Optional ByRef SymbolOverride As clsImages.eImage = eImage.eImageNone)
        m_frm.PlotAdd(key, Address, City, State, Zip, Lat, Lng, RetCode, SymbolOverride)
    End Sub

    ''' <summary>
    ''' Reads and writes go directly to the form, so no cached copy is kept here that could fall out
    ''' of step.
    ''' </summary>
    Public Property ItineraryVisible() As Boolean
        Get
            ItineraryVisible = m_frm.ItineraryVisible
        End Get
        Set(ByVal value As Boolean)
            m_frm.ItineraryVisible = value
        End Set
    End Property

    Public Sub ClearAll()
        m_frm.ClearAll()
    End Sub

    Public Sub ClearRoute()
        m_frm.ClearRoute()
    End Sub

    Public Sub ZoomToAllPushPins()
        m_frm.ZoomToAllPushPins()
    End Sub

    ''' <summary>
    ''' Returns the MapPoint.Location object built by the form, so callers of this member work with
    ''' the MapPoint object model directly.
    ''' </summary>
    Public Function LocationOfAddress(ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef RetCode As Short) As MapPoint.Location
        Return m_frm.LocationOfAddress(Address, City, State, Zip, RetCode)
    End Function

    Public Sub AddSymbol(ByRef key As String, ByRef Symbol As Short, ByRef Note As String, ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef RetCode As Short)
        m_frm.AddSymbol(key, Symbol, Note, Address, City, State, Zip, RetCode)
    End Sub

    Public Sub DeleteSymbol(ByRef key As String)
        m_frm.DeleteSymbol(key)
    End Sub

    Public Sub AddSymbolByLatLong(ByRef key As String, ByRef Symbol As Short, ByRef Lat As Integer, ByRef Lng As Integer, ByRef BalloonState As Short)
        m_frm.AddSymbolByLatLong(key, Symbol, Lat, Lng, BalloonState)
    End Sub

    Public Sub AddTruck(ByRef key As String, ByRef Lat As Integer, ByRef Lng As Integer, ByRef Recent As Boolean, ByRef Course As Double, ByRef Speed As Double, ByVal Note As String)
        m_frm.AddTruck(key, Lat, Lng, Recent, Course, Speed, Note)
    End Sub

    Public Sub ZoomToAll()
        m_frm.ZoomToAll()
    End Sub

    Public Sub PrintMap()
        m_frm.PrintMap()
    End Sub

    Public Sub FindPlace()
        m_frm.FindPlace()
    End Sub

    Public Sub SetViewToDefault()
        m_frm.SetViewToDefault()
    End Sub

    Public Sub GotoView()
        m_frm.GotoView()
    End Sub

    ''' <summary>
    ''' Re-raises the form's TogglePin with no arguments.
    ''' </summary>
    Private Sub m_frm_TogglePin() Handles m_frm.TogglePin
        RaiseEvent TogglePin()
    End Sub

    Public Sub DisplayError(ByVal Msg As String)
        m_frm.DisplayError(Msg)
    End Sub

    Public Sub Hide()
        m_frm.Hide()
    End Sub


    ''' <summary>
    ''' Exposes the form's Map member typed as Object, so callers reach it through late binding,
    ''' which Option Strict Off allows.
    ''' </summary>
    Public ReadOnly Property MapObject() As Object
        Get
            MapObject = m_frm.Map
        End Get
    End Property

    ''' <summary>
    ''' Only brings the form to the front; this member offers no way to send it back.
    ''' </summary>
    Public Sub ZOrder()
        m_frm.BringToFront()
    End Sub

    Public Function GetAddressLine(ByVal Addr1 As String, ByVal Addr2 As String) As String
        Return m_frm.GetAddressLine(Addr1, Addr2)
    End Function

    ''' <summary>
    ''' Like ItineraryVisible, this reads and writes the form's own flag with nothing stored in this
    ''' class.
    ''' </summary>
    Public Property PinVisible() As Boolean
        Get
            PinVisible = m_frm.PinVisible
        End Get
        Set(ByVal value As Boolean)
            m_frm.PinVisible = value
        End Set
    End Property
End Class

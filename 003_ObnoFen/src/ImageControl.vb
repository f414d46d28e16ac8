' Wraps one frmImageEdit form behind the IImageControl interface so that a host window can embed
' and drive the image editor. The constructor creates the form. SetParentWindow stores the host
' handle and reparents the form into it, and ReSize and ShowForm later use that stored handle to
' fit the form to the host's client area. Nearly every other member forwards straight to the form.
' Dispose releases the form and clears the reference.
Imports SolveTia


Public Class ImageControl
Implements IImageControl

    Private m_frmImage As frmImageEdit
    ''' <summary>
    ''' Host window handle, set only by SetParentWindow and read by ReSize, so SetParentWindow must
    ''' come first for sizing to follow the host.
    ''' </summary>
    Private m_hWnd As IntPtr

    Public ReadOnly Property ImageObject() As IImagingSupport Implements IImageControl.ImageObject
        Get
            ImageObject = m_frmImage.ImageObject
        End Get
    End Property

    Public Sub RedrawPanel() Implements IImageControl.RedrawPanel
        m_frmImage.RedrawPanel()
    End Sub

    Public Sub SetParentWindow(ByVal hWnd As IntPtr) Implements IImageControl.SetParentWindow

        m_hWnd = hWnd

        modAPI.SetParent(m_frmImage.Handle.ToInt32, m_hWnd.ToInt32)

    End Sub

    Public Sub ReSize() Implements IImageControl.ReSize

        Dim rc As modAPI.RECT

        ' Returns quietly once Dispose has cleared the form reference.
        If m_frmImage Is Nothing Then Exit Sub

        ' Fills rc with the host's client area, whose Right and Bottom then serve as width and
        ' height, so an 800 by 600 client area gives the form bounds 0, 0, 800, 600.
        Call modAPI.GetClientRect(m_hWnd.ToInt32, rc)

        m_frmImage.SetBounds(0, 0, rc.Right, rc.Bottom)


    End Sub

    Public Sub Dispose() Implements IImageControl.Dispose

        m_frmImage.Dispose()
        m_frmImage = Nothing

    End Sub

    Public Sub ResetDefaults() Implements IImageControl.ResetDefaults

        Call m_frmImage.ResetDefaults()

    End Sub

    Public ReadOnly Property ImageEdited() As Boolean Implements IImageControl.ImageEdited
        Get
            ImageEdited = m_frmImage.ImageEdited
        End Get
    End Property

    Public Sub ShowForm() Implements IImageControl.ShowForm

        m_frmImage.Show()
        ' Sizing right after Show makes the newly shown form fill the host's current client area.
        ReSize()

    End Sub

    Public Sub ResetBrightness() Implements IImageControl.ResetBrightness

        Call m_frmImage.ResetBrightness()

    End Sub

    Public Sub New()

        m_frmImage = New frmImageEdit

    End Sub

    Public Property ColorPick() As Integer Implements IImageControl.ColorPick
        Get
            ColorPick = m_frmImage.ColorPick
        End Get
        Set(ByVal Value As Integer)
            m_frmImage.ColorPick = Value
        End Set
    End Property

    Public Property DrawObjectType() As Integer Implements IImageControl.DrawObjectType
        Get
            DrawObjectType = m_frmImage.DrawObjectType
        End Get
        Set(ByVal Value As Integer)
            m_frmImage.DrawObjectType = Value
        End Set
    End Property

    Public Property TransparencyLevel() As Integer Implements IImageControl.TransparencyLevel
        Get
            TransparencyLevel = m_frmImage.TransparencyLevel
        End Get
        Set(ByVal Value As Integer)
            m_frmImage.TransparencyLevel = Value
        End Set
    End Property

    Public Sub SetFocus() Implements IImageControl.SetFocus

        ' Focus goes to the form's pnl control rather than to the form itself.
        m_frmImage.pnl.Focus()

    End Sub

    Public Property Grid() As Integer Implements IImageControl.Grid
        Get
            Grid = m_frmImage.Grid
        End Get
        Set(value As Integer)
            m_frmImage.Grid = value
        End Set
    End Property

    Public Property ImageCaption() As String Implements IImageControl.ImageCaption
        Get
            ImageCaption = m_frmImage.ImageCaption
        End Get
        Set(value As String)
            m_frmImage.ImageCaption = value
        End Set
    End Property

End Class

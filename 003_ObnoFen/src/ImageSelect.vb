' Exposes an image selection form through the IImageSelect interface by forwarding each property
' and method to one frmImageSelect instance, which the constructor creates. Callers set options
' such as DateFilter, SizeType and SysPath, or call Init, SetProperties or SetDefaultImage, then
' call ShowDialog and read results such as Cancelled, Selected and NextImage. The wrapper stores
' no values of its own. Each getter returns whatever the form currently holds, so the wrapper and
' the form can never disagree.
Imports System.Windows.Forms

''' <summary>
''' dll interface wrapper for ImageSelect form
''' </summary>
Public Class ImageSelect
    Implements ObnoFen.IImageSelect

    ''' <summary>
    ''' The single wrapped form. It is assigned only in New and never reassigned, so every member
    ''' reads and writes the same form's state.
    ''' </summary>
    Dim m_frm As frmImageSelect
    ReadOnly Property Cancelled() As Boolean Implements IImageSelect.Cancelled
        Get
            Return m_frm.Cancelled
        End Get
    End Property

    Property DateFilter() As Short Implements IImageSelect.DateFilter
        Get
            Return m_frm.DateFilter
        End Get
        Set(ByVal Value As Short)
            m_frm.DateFilter = Value
        End Set
    End Property

    ''' <summary>
    ''' Disposes only the wrapped form, because the wrapper holds no other resources.
    ''' </summary>
    Sub Dispose() Implements IImageSelect.Dispose
        m_frm.Dispose()
    End Sub

    Property ImageDate() As String Implements IImageSelect.ImageDate
        Get
            Return m_frm.ImageDate
        End Get
        Set(ByVal Value As String)
            m_frm.ImageDate = Value
        End Set
    End Property

    Sub Init(ByRef SelectImage As String) Implements IImageSelect.Init
        m_frm.Init(SelectImage)
    End Sub

    Sub InitDateFilter() Implements IImageSelect.InitDateFilter
        m_frm.InitDateFilter()
    End Sub

    Property MarkOnExit() As Boolean Implements IImageSelect.MarkOnExit
        Get
            Return m_frm.MarkOnExit
        End Get
        Set(ByVal Value As Boolean)
            m_frm.MarkOnExit = Value
        End Set
    End Property

    Public ReadOnly Property NextImage() As String Implements IImageSelect.NextImage
        Get
            Return m_frm.NextImage
        End Get

    End Property

    Public ReadOnly Property Selected() As String Implements IImageSelect.Selected
        Get
            Return m_frm.Selected
        End Get
    End Property

    ''' <summary>
    ''' The form is the same instance that the properties configured. Results such as Selected and
    ''' Cancelled are read back from it afterwards.
    ''' </summary>
    Sub ShowDialog() Implements IImageSelect.ShowDialog
        m_frm.ShowDialog()
    End Sub

    Property ShowImported() As Short Implements IImageSelect.ShowImported
        Get
            Return m_frm.ShowImported
        End Get
        Set(ByVal Value As Short)
            m_frm.ShowImported = Value
        End Set
    End Property

    Property SizeOfImage() As Single Implements IImageSelect.SizeOfImage
        Get
            Return m_frm.SizeOfImage
        End Get
        Set(ByVal Value As Single)
            m_frm.SizeOfImage = Value
        End Set
    End Property

    Property SizeType() As Short Implements IImageSelect.SizeType
        Get
            Return m_frm.SizeType
        End Get
        Set(ByVal Value As Short)
            m_frm.SizeType = Value
        End Set
    End Property

    Public ReadOnly Property ThumbnailObject() As ImageBrowse Implements IImageSelect.ThumbnailObject
        Get
            Return m_frm.ThumbnailObject
        End Get

    End Property

    ''' <summary>
    ''' Creates the form eagerly, so every member can forward to m_frm without checking for Nothing.
    ''' </summary>
    Public Sub New()
        m_frm = New frmImageSelect
    End Sub

    ''' <summary>
    ''' Passes Prop through unchanged. Which values it carries and how they are applied is up to the
    ''' form.
    ''' </summary>
    Sub SetProperties(ByRef Prop As Object) Implements IImageSelect.SetProperties
        m_frm.SetProperties(Prop)
    End Sub

#Region "C# Compatibilty"

    ''' <summary>
    ''' Has only a getter, like Cancelled and Selected, so callers can read this result but only the
    ''' form can set it.
    ''' </summary>
    ReadOnly Property Remove As Boolean Implements IImageSelect.Remove

        Get
            Return m_frm.Remove
        End Get
    End Property

    Property GridDensity As Short Implements IImageSelect.GridDensity
        Get
            Return m_frm.GridDensity
        End Get
        Set(value As Short)
            m_frm.GridDensity = value
        End Set
    End Property

    Property CaptionText As String Implements IImageSelect.CaptionText
        Get
            Return m_frm.CaptionText
        End Get
        Set(value As String)
            m_frm.CaptionText = value
        End Set
    End Property

    ''' <summary>
    ''' Passes Filename straight through without checking it.
    ''' </summary>
    Public Sub SetDefaultImage(Filename As String) Implements IImageSelect.SetDefaultImage
        m_frm.SetDefaultImage(Filename)
    End Sub


    Property SysPath As String Implements IImageSelect.SysPath
        Get
            Return m_frm.SysPath
        End Get
        Set(value As String)
            m_frm.SysPath = value
        End Set
    End Property

#End Region
   
End Class

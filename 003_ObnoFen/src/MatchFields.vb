Imports System.ComponentModel

''' <summary>
''' MatchFields Controller for pairing associated items together.
''' </summary>
Partial Public Class MatchFields
    Inherits UserControl

#Region "Fields"
    Public Event FieldMatchModified()

#End Region

#Region "Methods"
    ''' <summary>
    ''' The panel's event is re-raised so that containers only need to subscribe to this control.
    ''' </summary>
    Private Sub ctlMatch_FieldMatchModified() Handles ctlMatch.FieldMatchModified
        RaiseEvent FieldMatchModified()
    End Sub

    ''' <summary>
    ''' The panel asks its parent to scroll. Each request moves 25 px, clamped so the value never
    ''' passes Maximum.
    ''' </summary>
    Private Sub ctlMatch_ScrollParentDown() Handles ctlMatch.ScrollParentDown
        If VerticalScroll.Visible Then
            '' Now scroll the Match Panel down relative line
            If VerticalScroll.Value < (VerticalScroll.Maximum - 25) Then
                VerticalScroll.Value += 25
            Else
                VerticalScroll.Value = VerticalScroll.Maximum
            End If
            ' The panel is repainted after its position changes.
            ctlMatch.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' This mirrors scrolling down: the value steps back 25 px and is clamped at Minimum.
    ''' </summary>
    Private Sub ctlMatch_ScrollParentUp() Handles ctlMatch.ScrollParentUp
        If VerticalScroll.Visible Then
            '' Now scroll the Match Panel up relative line
            If VerticalScroll.Value > (VerticalScroll.Minimum + 25) Then
                VerticalScroll.Value -= 25
            Else
                VerticalScroll.Value = VerticalScroll.Minimum
            End If
            ctlMatch.Refresh()
        End If
    End Sub
#End Region

#Region "Properties"
    Public Sub Initialize()
        ctlMatch.Initialize()
    End Sub


    ''' <summary>
    ''' Left Items Property
    ''' </summary>
    ''' <value><c>List(Of FieldMatchItem)</c></value>
    ''' <returns>Current List of available Left Items</returns>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Shadows Property LeftItems() As IList
        Get
            ' Both item lists live in ctlMatch, and this property only forwards to it.
            Return ctlMatch.LeftItems
        End Get
        Set(ByVal value As IList)
            ctlMatch.LeftItems = value
        End Set
    End Property

    ''' <summary>
    ''' Available Right Items Property
    ''' </summary>
    ''' <value><c>List(Of FieldMatchItem)</c></value>
    ''' <returns>Current List of available Right Items</returns>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Shadows Property RightItems() As IList
        Get
            Return ctlMatch.RightItems
        End Get
        Set(ByVal value As IList)
            ctlMatch.RightItems = value
        End Set
    End Property

#End Region

End Class

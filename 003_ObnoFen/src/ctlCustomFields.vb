' Fills the grid fg with a location's custom fields, placing two label/value pairs side by side on
' each row. SetPropertiesObject must be called before LoadFromLocation, because loading reads the
' connection from that object. If it was never set, the failure is caught and reported through
' ErrorDescription. Editable reaches the grid only when the Load event fires. The resize handler
' then splits the free width between the value columns.
Option Strict Off
Option Explicit On


Imports SolveTia
Public Class ctlCustomFields

    ''' <summary>
    ''' When this is still Nothing, LoadFromLocation throws on its first member access, and the
    ''' catch turns that into a False result.
    ''' </summary>
    Dim m_objProperties As ESCProperties = Nothing
    Dim m_szErrorDescription As String = ""
    ''' <summary>
    ''' This value is copied to fg.AllowEditing only in the Load handler, so changing Editable
    ''' afterwards does not alter the grid here.
    ''' </summary>
    Dim m_bEditable As Boolean = False
    Dim m_objPersistGrid As PersistGrid = New PersistGrid()
    Dim m_szName As String = ""

    ''''' Properties

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_szErrorDescription
        End Get
    End Property

    Public Property Editable() As Boolean
        Get
            Return m_bEditable
        End Get
        Set(ByVal value As Boolean)
            m_bEditable = value
        End Set
    End Property

    ' Set the local properties object
    Public Sub SetPropertiesObject(ByVal objProp As ESCProperties)
        m_objProperties = objProp
    End Sub

    ' Control load event
    Private Sub ctlCustomFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set the PersistGrid object
        m_objPersistGrid.Grid = fg

        ' Set default editable
        fg.AllowEditing = m_bEditable

    End Sub


    ' Load the custom fields from a location object
    Public Function LoadFromLocation(ByRef objLoc As Location) As Boolean

        Dim objFields As CustomFields
        Dim objField As CustomField
        Dim i As Integer, r As C1.Win.C1FlexGrid.Row
        Dim iState As Integer

        ' Clearing first means a failed load leaves no rows from the previous location.
        Clear()

        Try

            objFields = New CustomFields
            With objFields
                .SetConnection(m_objProperties.ConnectionObject)
                .SetProperties(m_objProperties)
                .Name = "Location"
                m_szName = "Location"
                If .Load() = False Then
                    m_szErrorDescription = .ErrorDetails
                    Return False
                End If

                ' iState is the column offset of the current pair: 0 puts the label and value in
                ' columns 0 and 1, and 2 puts them in columns 2 and 3. For 5 fields, fields 0–1 go
                ' on row 0, fields 2–3 on row 1, and field 4 fills the left half of row 2.
                iState = 0
                r = Nothing

                For i = 0 To .Count - 1

                    If iState = 0 Then
                        ' A row is added only for the left pair, so the right pair reuses it.
                        r = fg.Rows.Add()
                    End If

                    objField = .Item(i)

                    r(iState) = objField.Label

                    ' Field position maps to Custom1..Custom16; a field beyond index 15 gets its
                    ' label but an empty value.
                    Select Case i

                        Case 0
                            r(iState + 1) = objLoc.Custom1
                        Case 1
                            r(iState + 1) = objLoc.Custom2
                        Case 2
                            r(iState + 1) = objLoc.Custom3
                        Case 3
                            r(iState + 1) = objLoc.Custom4
                        Case 4
                            r(iState + 1) = objLoc.Custom5
                        Case 5
                            r(iState + 1) = objLoc.Custom6
                        Case 6
                            r(iState + 1) = objLoc.Custom7
                        Case 7
                            r(iState + 1) = objLoc.Custom8
                        Case 8
                            r(iState + 1) = objLoc.Custom9
                        Case 9
                            r(iState + 1) = objLoc.Custom10
                        Case 10
                            r(iState + 1) = objLoc.Custom11
                        Case 11
                            r(iState + 1) = objLoc.Custom12
                        Case 12
                            r(iState + 1) = objLoc.Custom13
                        Case 13
                            r(iState + 1) = objLoc.Custom14
                        Case 14
                            r(iState + 1) = objLoc.Custom15
                        Case 15
                            r(iState + 1) = objLoc.Custom16

                    End Select

                    If iState = 0 Then
                        iState = 2
                    Else
                        iState = 0
                    End If

                Next

            End With

        Catch ex As Exception
            ' Rows added before the exception remain in the grid.
            m_szErrorDescription = ex.Message
            Return False
        End Try

        Return True

    End Function

    ' Clear the grid
    Public Sub Clear()

        fg.Rows.Count = 0

    End Sub

    ' resize event of the grid. Adjust the width of the first value column
    Private Sub fg_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg.Resize
        Try
            Dim iWidth As Integer

            ' Column 1 gets half of the width left after columns 0 and 2. For example, a client
            ' width of 600 with those columns at 100 each leaves 400, so column 1 becomes 200. The
            ' catch swallows errors such as the grid having fewer than three columns.
            iWidth = fg.Cols(0).WidthDisplay + fg.Cols(2).WidthDisplay
            iWidth = fg.ClientSize.Width - iWidth
            fg.Cols(1).Width = iWidth / 2
        Catch ex As Exception

        End Try
    End Sub
End Class

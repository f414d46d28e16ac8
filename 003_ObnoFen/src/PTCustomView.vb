' Keeps a saved grid layout for prospects or activities in the CustomView table: which columns
' show, which filters apply and the sort text. Load reads one row by id and rebuilds column
' objects from stored field names through the factory chosen by Type, while filters come back
' whole from XML. Save writes the same fields back after giving a new view a GUID and refusing a
' name used by another view. When the view is the default, Save also clears the default flag on
' other views of the same type.
Imports SolveTia
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO.StringReader

<Serializable()> _
Public Class PTCustomView
    Inherits ObjectBase


    Public Property ViewID As String = ""
    Public Property Name As String = ""
    Public Property IsDefault As Boolean = False
    Public Property Type As ViewType = ViewType.Prospects

    Public Property Columns As New List(Of ColumnItem)
    Public Property Filters As New List(Of FilterItemBase)
    Public Property OrderBy As String = ""

    Public Enum ViewType
        Prospects = 0
        Activities = 1
    End Enum

    ''' <summary>
    ''' Appends to Columns and Filters rather than replacing them, so it expects a fresh instance;
    ''' when no row matches, every property keeps its prior value.
    ''' </summary>
    Public Sub Load(ViewId As String)

        Dim RS As New Recordset

        With RS
            .Open("SELECT * FROM CustomView WHERE ViewID='" & SQLStr(ViewId) & "'", m_objProperties.ConnectionObject)

            If Not .EOF Then

                Me.ViewID = .Fields("ViewID").Value
                Me.Name = .Fields("Name").Value

                Me.IsDefault = ObjectToBoolean(.Fields("Default").Value)
                ' Type is set before the column XML is read because it picks the factory that
                ' turns each stored name back into a ColumnItem; any other type value adds no
                ' columns.
                Me.Type = CInt(.Fields("Type").Value)

                Using reader As XmlReader = XmlReader.Create(New System.IO.StringReader(.Fields("Columns").Value))
                    Dim s As XmlSerializer = New XmlSerializer(GetType(List(Of String)))
                    ' If the stored text is not a string list, CanDeserialize is false and Columns
                    ' stays as it was; an unknown name makes the prospect factory throw
                    ' NotImplementedException, which propagates out of Load.
                    If (s.CanDeserialize(reader)) Then
                        For Each col In DirectCast(s.Deserialize(reader), List(Of String))

                            If Type = ViewType.Prospects Then
                                Columns.Add(PTProspectColumn.GetColumn(col))
                            ElseIf Type = ViewType.Activities Then
                                Columns.Add(PTActivitiesColumn.GetColumn(col))
                            End If

                        Next
                    End If
                End Using

                Using reader As XmlReader = XmlReader.Create(New System.IO.StringReader(.Fields("Filters").Value))
                    ' The XmlInclude attributes on FilterItemBase let this serializer rebuild each
                    ' entry as its concrete filter subclass.
                    Dim s As XmlSerializer = New XmlSerializer(GetType(List(Of FilterItemBase)))
                    If (s.CanDeserialize(reader)) Then
                        For Each item In DirectCast(s.Deserialize(reader), List(Of FilterItemBase))
                            Filters.Add(item)
                        Next
                    End If
                End Using

                Me.OrderBy = .Fields("Order").Value
            End If

            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Returns True on success; on a duplicate name or an exception it returns False and puts the
    ''' message in szError.
    ''' </summary>
    Public Function Save(Optional ByRef szError As String = "") As Boolean

        ' A GUID is assigned before the name check so that check can exclude this view's own row
        ' even when the view is new.
        If String.IsNullOrEmpty(Me.ViewID) Then
            Me.ViewID = System.Guid.NewGuid.ToString
        End If

        Dim RS As New Recordset
        Try

            With RS
                ' The duplicate-name check spans all view types, since the query filters only by
                ' Name and ViewID.
                .Open("SELECT TOP 1 * FROM CustomView WHERE Name='" & SQLStr(Me.Name) & "' AND ViewID <> '" & SQLStr(Me.ViewID) & "'", m_objProperties.ConnectionObject)

                If Not .EOF Then
                    szError = "Template with name '" & Me.Name & "' already exists. Please choose another name."
                    Return False
                End If

                .Close()
                .Open("SELECT * FROM CustomView WHERE ViewID='" & SQLStr(Me.ViewID) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                If .EOF Then
                    .AddNew()
                    .SetFieldValue("ViewID", Me.ViewID)
                Else
                    .Edit()
                End If

                .SetFieldValue("Name", Me.Name)
                .Fields("Default").Value = Me.IsDefault
                .Fields("Type").Value = CInt(Me.Type)

                Dim sbColumns As New System.Text.StringBuilder
                Using colWriter As XmlWriter = XmlWriter.Create(sbColumns, GetXmlWriterSettings)
                    Dim colSerial As New XmlSerializer(GetType(List(Of String)))
                    ' Only each column's DataField is stored; Header, Width and OrderIndex are
                    ' rebuilt from the factory defaults on Load.
                    colSerial.Serialize(colWriter, Me.Columns.Select(Function(c) c.DataField).ToList(), GetXmlSerializerNamespaces)
                End Using
                .Fields("Columns").Value = sbColumns.ToString

                Dim sbFilter As New System.Text.StringBuilder
                Using colFilterWriter As XmlWriter = XmlWriter.Create(sbFilter, GetXmlWriterSettings)
                    Dim filterSerial As New XmlSerializer(GetType(List(Of FilterItemBase)))
                    filterSerial.Serialize(colFilterWriter, Me.Filters, GetXmlSerializerNamespaces)
                End Using
                .Fields("Filters").Value = sbFilter.ToString

                .Fields("Order").Value = Me.OrderBy
                .Update()

                ' Runs after Update so the saved row exists first; other views of the same Type
                ' lose their default flag.
                If Me.IsDefault Then
                    m_objProperties.ConnectionObject.Execute("UPDATE CustomView SET [Default]=0 WHERE [Type]='" & Me.Type & "' AND ViewID <> '" & SQLStr(ViewID) & "'")
                End If

                .Close()
            End With
            Return True
        Catch ex As Exception
            szError = "Error saving custom view: " & ex.Message
            Return False
        Finally
            If RS.State <> 0 Then RS.Close()
        End Try


    End Function

    ''' <summary>
    ''' Listing each concrete filter here lets List(Of FilterItemBase) serialize and deserialize
    ''' them by their real type; a new filter subclass needs its own XmlInclude.
    ''' </summary>
    <XmlInclude(GetType(PTProspectFilter))> _
    <XmlInclude(GetType(PTActivityFilter))> _
    <Serializable()> _
    Public MustInherit Class FilterItemBase
        Public MustOverride Property Name As String
        Public MustOverride Property Value As String
    End Class


    <Serializable()> _
    Public Class ColumnItem
        Implements IComparable(Of ColumnItem)

        Public Property Label As String = ""
        Public Property Header As String = ""
        Public Property DataField As String = ""
        Public Property Width As Integer = 0
        Public Property OrderIndex As Integer = 0

        ''' <summary>
        ''' Orders columns by OrderIndex alone, which is what List.Sort relies on in the column
        ''' factory's GetAll.
        ''' </summary>
        Public Function CompareTo(other As ColumnItem) As Integer Implements IComparable(Of ColumnItem).CompareTo
            Return OrderIndex.CompareTo(other.OrderIndex)
        End Function
    End Class

End Class

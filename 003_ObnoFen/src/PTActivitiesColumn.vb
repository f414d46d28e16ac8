''' <summary>
''' Builds the column definitions for an activities grid, one for each of the seven ColumnType
''' values. The string overload lowercases the field name and hands off to the enum overload, which
''' creates a ColumnItem with a fixed label, header, data field, width and order index. GetAll
''' creates one item per enum value and returns them sorted by ColumnItem's own comparison.
''' </summary>
Public Class PTActivitiesColumn
    Public Enum ColumnType
        DateTime
        ProspectName
        Contact
        Phone
        Email
        Action
        Status
    End Enum

    Public Shared Function GetColumn(ByVal DataField As String) As PTCustomView.ColumnItem
        ' Matching is case-insensitive, so "EMAIL" or "Email" both become "email" and return the
        ' Email column; a Nothing DataField throws here before any case is tried.
        Select Case DataField.ToLower
            Case "datetime" : Return GetColumn(ColumnType.DateTime)
            Case "prospectname" : Return GetColumn(ColumnType.ProspectName)
            Case "contact" : Return GetColumn(ColumnType.Contact)
            Case "phone" : Return GetColumn(ColumnType.Phone)
            Case "email" : Return GetColumn(ColumnType.Email)
            Case "action" : Return GetColumn(ColumnType.Action)
            Case "status" : Return GetColumn(ColumnType.Status)
            ' Any name without a matching case throws instead of returning Nothing, so callers
            ' never receive an empty column.
            Case Else : Throw New NotImplementedException(DataField)
        End Select
    End Function

    Public Shared Function GetColumn(ByVal ColumnType As ColumnType) As PTCustomView.ColumnItem
        Select Case ColumnType
            ' Each call builds a fresh ColumnItem, so a caller can change its width or order
            ' without affecting other callers. OrderIndex goes up by 100 in enum order, from 100
            ' for DateTime to 700 for Status.
            Case ColumnType.DateTime : Return New PTCustomView.ColumnItem With {.Label = "Date & Time", .Header = "Date & Time", .DataField = "DateTime", .Width = 180, .OrderIndex = 100}
            Case ColumnType.ProspectName : Return New PTCustomView.ColumnItem With {.Label = "Prospect Name", .Header = "Prospect Name", .DataField = "ProspectName", .Width = 250, .OrderIndex = 200}
            Case ColumnType.Contact : Return New PTCustomView.ColumnItem With {.Label = "Contact", .Header = "Contact", .DataField = "Contact", .Width = 150, .OrderIndex = 300}
            Case ColumnType.Phone : Return New PTCustomView.ColumnItem With {.Label = "Phone", .Header = "Phone", .DataField = "Phone", .Width = 110, .OrderIndex = 400}
            Case ColumnType.Email : Return New PTCustomView.ColumnItem With {.Label = "Email", .Header = "Email", .DataField = "Email", .Width = 200, .OrderIndex = 500}
            Case ColumnType.Action : Return New PTCustomView.ColumnItem With {.Label = "Action", .Header = "Action", .DataField = "Action", .Width = 130, .OrderIndex = 600}
            Case ColumnType.Status : Return New PTCustomView.ColumnItem With {.Label = "Status", .Header = "Status", .DataField = "Status", .Width = 90, .OrderIndex = 700}
            ' Reached only when an integer that matches no declared member is cast to ColumnType.
            Case Else : Throw New NotImplementedException(ColumnType.ToString)
        End Select
    End Function

    Public Shared Function GetAll() As List(Of PTCustomView.ColumnItem)
        Dim Result As New List(Of PTCustomView.ColumnItem)

        ' GetValues yields the declared members in numeric order, 0 through 6, so each column is
        ' added exactly once.
        For Each Col As ColumnType In [Enum].GetValues(GetType(ColumnType))
            Result.Add(GetColumn(Col))
        Next

        Result.Sort()
        Return Result
    End Function

End Class

''' <summary>
''' Maps prospect column names to ready-made ColumnItem definitions with fixed labels, widths and
''' ordering. The string overload lower-cases a stored DataField and forwards to the enum overload,
''' which builds a new ColumnItem on each request, so callers may change one without touching
''' others. GetAll builds one item per enum value and sorts them by OrderIndex. The DataField each
''' case writes matches its string case once lower-cased, so a view saved as field names loads back
''' into the same columns.
''' </summary>
Public Class PTProspectColumn

    ''' <summary>
    ''' Each value needs a case in the enum overload of GetColumn, or GetAll throws
    ''' NotImplementedException on it; a matching string case is also needed so saved views can name
    ''' it.
    ''' </summary>
    Public Enum ColumnType
        LastName = 0
        FirstName = 1
        Contact = 2
        Address = 3
        City = 4
        State = 5
        Zip = 6
        Phone = 7
        Email = 8
        SalesPerson = 9
        LeadStatus = 10
        LeadSource = 11
        ReferredBy = 12
        Rating = 13
        DateAdded = 14
        DateModified = 15
        DateConverted = 16

    End Enum


    ''' <summary>
    ''' Matching is case-insensitive through ToLower: "LeadStatus", "leadstatus" and "LEADSTATUS"
    ''' all reach ColumnType.LeadStatus. A null DataField throws NullReferenceException at ToLower.
    ''' </summary>
    Public Shared Function GetColumn(ByVal DataField As String) As PTCustomView.ColumnItem
        Select Case DataField.ToLower
            Case "lastname"
                Return GetColumn(ColumnType.LastName)
            Case "firstname"
                Return GetColumn(ColumnType.FirstName)
            Case "contact"
                Return GetColumn(ColumnType.Contact)
            Case "address"
                Return GetColumn(ColumnType.Address)
            Case "city"
                Return GetColumn(ColumnType.City)
            Case "state"
                Return GetColumn(ColumnType.State)
            Case "zip"
                Return GetColumn(ColumnType.Zip)
            Case "phone"
                Return GetColumn(ColumnType.Phone)
            Case "email"
                Return GetColumn(ColumnType.Email)
            Case "salesperson"
                Return GetColumn(ColumnType.SalesPerson)
            Case "leadstatus"
                Return GetColumn(ColumnType.LeadStatus)
            Case "leadsource"
                Return GetColumn(ColumnType.LeadSource)
            Case "referredby"
                Return GetColumn(ColumnType.ReferredBy)
            Case "rating"
                Return GetColumn(ColumnType.Rating)
            Case "dateadded"
                Return GetColumn(ColumnType.DateAdded)
            Case "datemodified"
                Return GetColumn(ColumnType.DateModified)
            Case "dateconverted"
                Return GetColumn(ColumnType.DateConverted)

            ' An unrecognised name throws with the original text as the message, so a stored view
            ' naming an unknown field stops loading rather than skipping that column.
            Case Else
                Throw New NotImplementedException(DataField)
        End Select
    End Function

    ''' <summary>
    ''' Every call returns a new instance; OrderIndex values rise in steps of 100 so grid order can
    ''' be decided by sorting alone.
    ''' </summary>
    Public Shared Function GetColumn(ColumnType As ColumnType) As PTCustomView.ColumnItem

        Select Case ColumnType
            Case PTProspectColumn.ColumnType.LastName
                ' LastName carries the lowest OrderIndex, 100, so it sorts first in GetAll.
                Return New PTCustomView.ColumnItem With {
                       .Header = "Last Name / Company",
                       .Label = "Last Name / Company",
                       .DataField = "LastName",
                       .Width = 200,
                       .OrderIndex = 100
                   }
            Case PTProspectColumn.ColumnType.FirstName
                Return New PTCustomView.ColumnItem With {
                       .Header = "First Name",
                       .Label = "First Name",
                       .DataField = "FirstName",
                       .Width = 150,
                       .OrderIndex = 200
                   }
            Case PTProspectColumn.ColumnType.Contact
                Return New PTCustomView.ColumnItem With {
                       .Header = "Contact",
                       .Label = "Contact",
                       .DataField = "Contact",
                       .Width = 150,
                       .OrderIndex = 300
                   }
            ' Address shares the widest width, 200, with LastName.
            Case PTProspectColumn.ColumnType.Address
                Return New PTCustomView.ColumnItem With {
                       .Header = "Address",
                       .Label = "Address",
                       .DataField = "Address",
                       .Width = 200,
                       .OrderIndex = 400
                   }
            Case PTProspectColumn.ColumnType.City
                Return New PTCustomView.ColumnItem With {
                       .Header = "City",
                       .Label = "City",
                       .DataField = "City",
                       .Width = 150,
                       .OrderIndex = 500
                   }
            ' State and Zip get the narrowest width here, 50, against 150 or 200 for most text
            ' columns.
            Case PTProspectColumn.ColumnType.State
                Return New PTCustomView.ColumnItem With {
                       .Label = "State",
                       .Header = "State",
                       .DataField = "State",
                       .Width = 50,
                       .OrderIndex = 600
                   }
            Case PTProspectColumn.ColumnType.Zip
                Return New PTCustomView.ColumnItem With {
                       .Label = "Zip",
                       .Header = "Zip",
                       .DataField = "Zip",
                       .Width = 50,
                       .OrderIndex = 700
                   }
            Case PTProspectColumn.ColumnType.Phone
                Return New PTCustomView.ColumnItem With {
                       .Label = "Phone",
                       .Header = "Phone",
                       .DataField = "Phone",
                       .Width = 110,
                       .OrderIndex = 800
                   }
            Case PTProspectColumn.ColumnType.Email
                Return New PTCustomView.ColumnItem With {
                       .Label = "Email",
                       .Header = "Email",
                       .DataField = "Email",
                       .Width = 150,
                       .OrderIndex = 900
                   }
            Case PTProspectColumn.ColumnType.SalesPerson
                Return New PTCustomView.ColumnItem With {
                       .Label = "Sales Person",
                       .Header = "Sales Person",
                       .DataField = "SalesPerson",
                       .Width = 150,
                       .OrderIndex = 1000
                   }
            Case PTProspectColumn.ColumnType.LeadStatus
                Return New PTCustomView.ColumnItem With {
                       .Label = "Lead Status",
                       .Header = "Lead Status",
                       .DataField = "LeadStatus",
                       .Width = 100,
                       .OrderIndex = 1100
                   }
            Case PTProspectColumn.ColumnType.LeadSource
                Return New PTCustomView.ColumnItem With {
                       .Label = "Lead Source",
                       .Header = "Lead Source",
                       .DataField = "LeadSource",
                       .Width = 150,
                       .OrderIndex = 1200
                   }
            Case PTProspectColumn.ColumnType.ReferredBy
                Return New PTCustomView.ColumnItem With {
                       .Label = "Referred By",
                       .Header = "Referred By",
                       .DataField = "ReferredBy",
                       .Width = 150,
                       .OrderIndex = 1300
                   }
            ' Rating uses 1500 after ReferredBy's 1300, leaving 1400 unused in the sequence.
            Case PTProspectColumn.ColumnType.Rating
                Return New PTCustomView.ColumnItem With {
                       .Label = "Rating",
                       .Header = "Rating",
                       .DataField = "Rating",
                       .Width = 60,
                       .OrderIndex = 1500
                   }
            ' For the three date columns Header is a short word while Label is longer, for example
            ' "Created" against "Created Date"; the other columns use one text for both.
            Case PTProspectColumn.ColumnType.DateAdded
                Return New PTCustomView.ColumnItem With {
                       .Label = "Created Date",
                       .Header = "Created",
                       .DataField = "DateAdded",
                       .Width = 90,
                       .OrderIndex = 1600
                   }
            Case PTProspectColumn.ColumnType.DateModified
                Return New PTCustomView.ColumnItem With {
                       .Label = "Last Modified",
                       .Header = "Modified",
                       .DataField = "DateModified",
                       .Width = 90,
                       .OrderIndex = 1700
                   }
            ' DateConverted has the highest OrderIndex, 1800, so it sorts last.
            Case PTProspectColumn.ColumnType.DateConverted
                Return New PTCustomView.ColumnItem With {
                       .Label = "Converted Date",
                       .Header = "Converted",
                       .DataField = "DateConverted",
                       .Width = 90,
                       .OrderIndex = 1800
                   }
            ' Reached only for an integer cast to ColumnType that has no case, since every
            ' declared value is handled above.
            Case Else
                Throw New NotImplementedException(ColumnType.ToString)
        End Select
    End Function

    ''' <summary>
    ''' Walks every declared ColumnType, so it returns seventeen items, one per value.
    ''' </summary>
    Public Shared Function GetAll() As List(Of PTCustomView.ColumnItem)
        Dim cols As New List(Of PTCustomView.ColumnItem)

        For Each e As ColumnType In [Enum].GetValues(GetType(ColumnType))
            cols.Add(GetColumn(e))
        Next

        ' Sort uses ColumnItem.CompareTo, so the list follows OrderIndex rather than enum order;
        ' the two agree now, and because every OrderIndex is distinct the unstable sort still
        ' yields one fixed order.
        cols.Sort()

        Return cols
    End Function


End Class

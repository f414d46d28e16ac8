Public Class InventoryUtilities
    Implements IInventoryUtilities

#Region "Methods"

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Description:   Searches the inventory for the passed in criteria
    '
    ' Parameters:    SelectStatement - Columns to select
    '                Type            - Parts, Billing, History or Assemblies
    '                PartNumber      - Starting part number
    '                Manufacturer    - Manufacturer prefix
    '                Model           - Model prefix
    '                Category        - Category prefix
    '                SubCategory     - Subcategory prefix
    '                Description     - Matched against Search1 to Search5
    '                ShowInactive    - Include inactive items
    ' Returns:       Returns a SQL statement
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function SearchSQLStatement(ByVal SelectStatement As String, ByVal Type As String, ByVal PartNumber As String, ByVal Manufacturer As String, ByVal Model As String, ByVal Category As String, ByVal SubCategory As String, ByVal Description As String, ByVal ShowInactive As Boolean) As String Implements IInventoryUtilities.SearchSQLStatement

        Dim SQLWhere As String = ""
        Dim SQL As String

        Try
            'Add part type
            If Len(Type) > 0 Then
                If Len(SQLWhere) > 0 Then SQLWhere &= " and "

                Select Case Type
                    Case "Parts"
                        SQLWhere &= "[Type] = 'I'"
                    Case "Billing"
                        SQLWhere &= "[Type] = 'B'"
                    Case "History"
                        SQLWhere &= "[Type] = 'P'"
                    Case "Assemblies"
                        SQLWhere &= "[PartType] = 'Assembly'"
                End Select
            End If

            'Check and add in inactive
            If Not ShowInactive Then
                If Len(SQLWhere) > 0 Then SQLWhere &= " and "
                SQLWhere &= "[Inactive] = 0"
            End If

            'Check and add in part
            If Len(PartNumber) > 0 Then
                If Len(SQLWhere) > 0 Then SQLWhere &= " and "
                SQLWhere &= "[Part] >= '" & modADOLib.SQLStr(ReplaceWildcards(PartNumber)) & "'"
            End If

            'Check and add in manufacturer
            If Len(Manufacturer) > 0 Then
                If Len(SQLWhere) > 0 Then SQLWhere &= " and "
                SQLWhere &= "[Mfg] LIKE '" & modADOLib.SQLStr(ReplaceWildcards(Manufacturer)) & "%'"
            End If

            'Check and add in model
            If Len(Model) > 0 Then
                If Len(SQLWhere) > 0 Then SQLWhere &= " and "
                SQLWhere &= "[Model] LIKE '" & modADOLib.SQLStr(ReplaceWildcards(Model)) & "%'"
            End If

            'Check and add in category 
            If Len(Category) > 0 Then
                If Len(SQLWhere) > 0 Then SQLWhere &= " and "
                SQLWhere &= "[Cat] LIKE '" & modADOLib.SQLStr(ReplaceWildcards(Category)) & "%'"
            End If

            'Check and add in subcategory
            If Len(SubCategory) > 0 Then
                If Len(SQLWhere) > 0 Then SQLWhere &= " and "
                SQLWhere &= "[SubCat] LIKE '" & modADOLib.SQLStr(ReplaceWildcards(SubCategory)) & "%'"
            End If

            'Check and add in description
            If Len(Description) > 0 Then
                If Len(SQLWhere) > 0 Then SQLWhere &= " and "
                SQLWhere &= "(Search1 LIKE('" & modADOLib.SQLStr(ReplaceWildcards(Description)) & "%')" & _
                            " or Search2 LIKE('" & modADOLib.SQLStr(ReplaceWildcards(Description)) & "%')" & _
                            " or Search3 LIKE('" & modADOLib.SQLStr(ReplaceWildcards(Description)) & "%')" & _
                            " or Search4 LIKE('" & modADOLib.SQLStr(ReplaceWildcards(Description)) & "%')" & _
                            " or Search5 LIKE('" & modADOLib.SQLStr(ReplaceWildcards(Description)) & "%'))"
            End If

        Catch ex As Exception
            ' do nothing error will return empty search
            SQLWhere = ""
        End Try

        SQL = "SELECT " & Trim(SelectStatement) & " FROM [Inven] WITH (INDEX (SearchList))"
        If Len(SQLWhere) > 0 Then SQL = SQL & " WHERE " & SQLWhere
        SQL &= " ORDER BY [Type], Part"
        Return SQL

    End Function

#End Region
    Public Shared Function ReplaceWildcards(ByVal st As String) As String

        Dim pos As Integer = InStr(st, "*")

        While pos

            ' Replace it
            st = Left(st, pos - 1) + "%" + Mid(st, pos + 1)

            ' Get the next one
            pos = InStr(st, "*")

        End While

        Return st

    End Function

End Class

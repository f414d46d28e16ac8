' Builds multi-line display text for a customer's billing address, a service location's address,
' or just the names. It reads one row from the Customer table, the Location table, or both joined
' on CustNo. A caller must first pass the DorteRio object through SetProperties, because every
' query runs on its ConnectionObject. Each branch opens a forward-only, read-only recordset, uses
' only the first row, closes it, and joins the fields with vbCrLf.
Imports ADODB
Imports SolveTia

Public Class AddressDisplay
    Implements IAddressDisplay

#Region "Member Variables"
    ''' <summary>
    ''' Holds the DorteRio object whose ConnectionObject every query in AddressString uses; it stays
    ''' Nothing until SetProperties is called.
    ''' </summary>
    Private m_objProperties As DorteRio = Nothing
#End Region


    Public Sub SetProperties(ByRef objProp As DorteRio)
        m_objProperties = objProp
    End Sub

    ''' <summary>
    ''' Doubles each apostrophe so a customer or location number can sit between the single quotes
    ''' of the SQL text; for example O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

    ''' <summary>
    ''' Returns a String boxed as Object, which is empty when FormatType matches no case or no row
    ''' is found. CustNo always filters the query. For the two name formats an empty LocNo switches
    ''' to a Customer-only query.
    ''' </summary>
    Public Function AddressString(ByVal CustNo As String, ByVal LocNo As String, ByVal FormatType As IAddressDisplay.AddressType) As Object Implements IAddressDisplay.AddressString
        Dim objRS As New SolveTia.Recordset
        Dim strRet As String = ""
        Dim tmpName As String

        With objRS
            Select Case FormatType
                Case IAddressDisplay.AddressType.E_Addr_Billing
                    .Open("SELECT Lastname, Firstname, Add1, Add2, City, State, Zip FROM Customer WHERE CustNo = '" & SqlText(CustNo) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                    If Not .EOF Then
                        ' The first and last names are joined with a space, and LTrim drops the
                        ' leading space when the first name is empty, so '' and 'Smith' give
                        ' 'Smith'.
                        strRet = LTrim(.Fields("FirstName").Value & " " & .Fields("LastName").Value) & vbCrLf
                        strRet = strRet & .Fields("Add1").Value & vbCrLf
                        ' Add2 gets a line only when it has text, so a blank second address line
                        ' leaves no empty line before the city line.
                        If Len(.Fields("Add2").Value) > 0 Then
                            strRet = strRet & .Fields("Add2").Value & vbCrLf
                        End If
                        strRet = strRet & .Fields("City").Value & ", " & .Fields("State").Value & "  " & .Fields("Zip").Value
                    End If
                    .Close()

                Case IAddressDisplay.AddressType.E_Addr_Location
                    .Open("SELECT LocName, Add1, Add2, City, State, Zip FROM Location WHERE CustNo = '" & SqlText(CustNo) & "' and LocNo = '" & SqlText(LocNo) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                    If Not .EOF Then
                        strRet = .Fields("LocName").Value & vbCrLf
                        strRet = strRet & .Fields("Add1").Value & vbCrLf
                        If Len(.Fields("Add2").Value) > 0 Then
                            strRet = strRet & .Fields("Add2").Value & vbCrLf
                        End If
                        strRet = strRet & .Fields("City").Value & ", " & .Fields("State").Value & "  " & .Fields("Zip").Value
                    End If
                    .Close()

                Case IAddressDisplay.AddressType.E_Addr_NameAndLoc
                    ' With no location given, only the customer's name is returned without address
                    ' lines, even though the query reads the address columns.
                    If Len(LocNo) = 0 Then
                        .Open("SELECT Lastname, Firstname, Add1, Add2, City, State, Zip FROM Customer WHERE CustNo = '" & SqlText(CustNo) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                        If Not .EOF Then
                            strRet = LTrim(.Fields("FirstName").Value & " " & .Fields("LastName").Value)
                        End If
                        .Close()
                    Else
                        .Open("SELECT Lastname, Firstname, LocName, Location.Add1, Location.Add2, Location.City, Location.State, Location.Zip FROM Customer INNER JOIN Location ON Customer.CustNo = Location.CustNo WHERE Customer.CustNo = '" & SqlText(CustNo) & "' and LocNo = '" & SqlText(LocNo) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                        If Not .EOF Then
                            tmpName = LTrim(.Fields("FirstName").Value & " " & .Fields("LastName").Value)
                            ' The person's name line is skipped when it equals LocName, so a
                            ' location named 'Ann Lee' owned by Ann Lee prints that name once,
                            ' followed by the location's address.
                            If tmpName <> .Fields("LocName").Value Then
                                strRet = tmpName & vbCrLf
                            End If
                            strRet = strRet & .Fields("LocName").Value & vbCrLf
                            strRet = strRet & .Fields("Add1").Value & vbCrLf
                            If Len(.Fields("Add2").Value) > 0 Then
                                strRet = strRet & .Fields("Add2").Value & vbCrLf
                            End If
                            strRet = strRet & .Fields("City").Value & ", " & .Fields("State").Value & "  " & .Fields("Zip").Value
                        End If
                        .Close()
                    End If

                Case IAddressDisplay.AddressType.E_Addr_Names
                    If Len(LocNo) = 0 Then
                        .Open("SELECT Lastname, Firstname, Add1, Add2, City, State, Zip FROM Customer WHERE CustNo = '" & SqlText(CustNo) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                        If Not .EOF Then
                            strRet = LTrim(.Fields("FirstName").Value & " " & .Fields("LastName").Value)
                        End If
                        .Close()
                    Else
                        .Open("SELECT Lastname, Firstname, LocName FROM Customer INNER JOIN Location ON Customer.CustNo = Location.CustNo WHERE Customer.CustNo = '" & SqlText(CustNo) & "' and LocNo = '" & SqlText(LocNo) & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                        If Not .EOF Then
                            tmpName = LTrim(.Fields("FirstName").Value & " " & .Fields("LastName").Value)
                            If tmpName <> .Fields("LocName").Value Then
                                strRet = tmpName & vbCrLf
                            End If
                            strRet = strRet & .Fields("LocName").Value
                        End If
                        .Close()
                    End If

            End Select
        End With

        Return strRet
    End Function

End Class

' Loads the ledger lines of a mobile invoice. One query joins MobInv to Inven for the current
' Dispatch. Each row with a product becomes a full SalesLedRecord in Items and a slimmer copy in
' m_OriginInv, and both share a four-digit OrgKey. SetPropertiesObject must be called first,
' because LoadLedger reads the connection and the price-decimals setting from m_Properties. On
' failure LoadLedger returns False, and m_ErrDesc holds the last Position reached plus the
' exception message.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization
Imports ADODB
Imports SolveTia.modADOLib
Imports SolveTia.modConversions

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SalesRecordMobInv
    Inherits ObnoFen.SalesRecordBase

    ''' <summary>
    ''' Set only through SetPropertiesObject; supplies the connection and the invoice price-decimal
    ''' setting used by LoadLedger.
    ''' </summary>
    Private m_Properties As ESCProperties
    ''' <summary>
    ''' Holds a reduced copy of each loaded line (key, product, warehouse, serial, quantity,
    ''' equipment counter); it is filled alongside Items and cleared on every load.
    ''' </summary>
    Private m_OriginInv As New List(Of SalesLedRecord)
    Private m_DisableLoadEquipment As Boolean = False


#Region "Properties"
    Property DisableLoadEquipment() As Boolean
        Get
            Return m_DisableLoadEquipment
        End Get
        Set(ByVal value As Boolean)
            m_DisableLoadEquipment = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Rebuilds Items and m_OriginInv from scratch, so a repeated call yields the same lines rather
    ''' than duplicates.
    ''' </summary>
    Public Overrides Function LoadLedger() As Boolean
        Dim rs As New SolveTia.Recordset
        ' Progress marker copied into m_ErrDesc on failure: 1 means the query itself failed, 2 to
        ' 9 mark the stage inside a kept row, and 10 marks the move to the next row.
        Dim Position As Short = 1
        ' Numbers only kept rows, starting at 1, and becomes the OrgKey shared by the two records
        ' built from each row.
        Dim Count As Integer = 1
        Dim _rec As SalesLedRecord

        Items.Clear()
        m_OriginInv.Clear()

        Try
            With rs
                ' Amount and EPA split the same MobInv.Amount by part type. A part whose
                ' Inven.Type is 'P' lands in EPA with Amount 0, and any other type lands in
                ' Amount. If the LEFT JOIN finds no Inven row, Inven.Type is NULL, both CASE tests
                ' are unknown, and both columns come back 0.
                .Open("SELECT '" & SQLStr(Invoice) & "' As Invoice, " & _
                    vbTab & "Counter As [Count], " & _
                    vbTab & "MobInv.Part As Prod, " & _
                    vbTab & "0 As FirstLine, " & _
                    vbTab & "MobInv.[Desc], " & _
                    vbTab & "Quan, " & _
                    vbTab & "Price, " & _
                    vbTab & "(CASE WHEN Inven.Type <> 'P' THEN Amount ELSE 0 END) As Amount, " & _
                    vbTab & "WH, " & _
                    vbTab & "InvType As PType, " & _
                    vbTab & "'' As JBClass, " & _
                    vbTab & "Serial, " & _
                    vbTab & "Tax1, " & _
                    vbTab & "Tax2, " & _
                    vbTab & "Tax3, " & _
                    vbTab & "Tax4, " & _
                    vbTab & "Tax5, " & _
                    vbTab & "Tax6, " & _
                    vbTab & "(CASE WHEN Inven.Type = 'P' THEN Amount ELSE 0 END) As EPA," & _
                    vbTab & "0 As MiscNum," & _
                    vbTab & "Null As Warranty," & _
                    vbTab & "0 As RefrLbs," & _
                    vbTab & "NoPrint," & _
                    vbTab & "Taxed," & _
                    vbTab & "0 As Costed," & _
                    vbTab & "'' As EqCounter " & _
                    "FROM MobInv " & _
                    "LEFT JOIN Inven ON Inven.Part = MobInv.Part " & _
                    "WHERE Dispatch = '" & SQLStr(Dispatch) & "'  " & _
                    "ORDER BY [Count]", m_Properties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                Try

                    Do While Not .EOF
                        ' Rows with an empty product are skipped and do not advance Count, so
                        ' OrgKeys stay consecutive over the kept rows.
                        If Len(.Fields("Prod").Value) > 0 Then

                            Position = 2

                            _rec = New SalesLedRecord
                            _rec.Product = .Fields("Prod").Value
                            _rec.Description = .Fields("Desc").Value
                            _rec.Quantity = Math.Round(.Fields("quan").Value, 2)
                            ' Price keeps 2 decimals by default, or 5 when the extended-price
                            ' setting is on; for example, 12.345678 becomes 12.35 or 12.34568.
                            If m_Properties.Value(ESCPropertiesBase.eProperties.propInvExtPriceDecBool) = False Then
                                _rec.Price = Math.Round(.Fields("Price").Value, 2)
                            Else
                                _rec.Price = Math.Round(.Fields("Price").Value, 5)
                            End If

                            Position = 3

                            _rec.Amount = Math.Round(.Fields("Amount").Value, 2)
                            _rec.Warehouse = .Fields("WH").Value
                            _rec.ProductType = .Fields("pType").Value
                            _rec.JobClass = .Fields("JBClass").Value
                            _rec.Serial = .Fields("Serial").Value
                            ' The query always returns Null for Warranty, so every row takes the
                            ' Nothing branch.
                            If Not .Fields("Warranty").Value Is System.DBNull.Value Then
                                _rec.EquipExpire = .Fields("Warranty").Value
                            Else
                                _rec.EquipExpire = Nothing
                            End If
                            _rec.Tax1 = Math.Round(.Fields("Tax1").Value, 2)
                            _rec.Tax2 = Math.Round(.Fields("Tax2").Value, 2)
                            _rec.Tax3 = Math.Round(.Fields("Tax3").Value, 2)
                            _rec.Tax4 = Math.Round(.Fields("Tax4").Value, 2)
                            _rec.Usage = Math.Round(.Fields("EPA").Value, 2)
                            _rec.DiscountPercentage = .Fields("MiscNum").Value
                            Position = 4

                            ' These flags are compared with -1, the database true value; any other
                            ' value, including 0, counts as false. Costed is selected as 0, so it
                            ' is always False here.
                            If .Fields("Taxed").Value = -1 Then
                                _rec.Taxed = True
                            Else
                                _rec.Taxed = False
                            End If
                            If .Fields("NoPrint").Value = -1 Then
                                _rec.PrintLine = False
                            Else
                                _rec.PrintLine = True
                            End If
                            If .Fields("Costed").Value = -1 Then
                                _rec.Costed = True
                            Else
                                _rec.Costed = False
                            End If
                            Position = 5
                            Position = 6
                            _rec.OrgEquipCounter = .Fields("EqCounter").Value
                            ' Pads the counter to four digits; for example, the third kept row
                            ' gets OrgKey 0003.
                            _rec.OrgKey = Format$(Count, "0000")

                            Position = 7
                            _rec.ItemType = InventoryPartEnum.ItemTypeEnum.None

                            Position = 8
                            Add(_rec)

                            ' A second, separate record carries only the identifying fields and
                            ' the quantity into m_OriginInv, matched to its Items entry by OrgKey.
                            _rec = New SalesLedRecord
                            _rec.OrgKey = Format$(Count, "0000")
                            _rec.Product = .Fields("Prod").Value
                            _rec.Warehouse = .Fields("WH").Value
                            _rec.Serial = .Fields("Serial").Value
                            _rec.Quantity = Math.Round(.Fields("quan").Value, 2)
                            _rec.OrgEquipCounter = .Fields("EqCounter").Value
                            Position = 9
                            m_OriginInv.Add(_rec)

                            Count += 1

                        End If
                        Position = 10
                        .MoveNext()
                    Loop
                    .Close()
                Catch exc As Exception
                    m_ErrDesc = "LoadLedger: " & Position.ToString & " " & exc.Message
                    .Close()
                    LoadLedger = False
                    Exit Function
                End Try
            End With
            LoadLedger = True

        Catch excError As Exception
            m_ErrDesc = "LoadLedger: " & Position.ToString & " " & excError.Message
            LoadLedger = False
        End Try
    End Function

    ''' <summary>
    ''' The cast throws for any object that is neither an ESCProperties nor Nothing.
    ''' </summary>
    Public Overrides Sub SetPropertiesObject(ByVal PropObj As Object)
        m_Properties = CType(PropObj, ESCProperties)
    End Sub


End Class

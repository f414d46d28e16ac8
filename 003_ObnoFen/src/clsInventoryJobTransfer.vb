''' <summary>
''' Holds the settings for moving inventory to or from a job: a cost account, a direction and a list
''' of item lines, checked before use. ValidateEntries requires the cost account, then walks the
''' lines and queries the Inven table to see whether an item needs a serial number.
''' </summary>
Public Class clsInventoryJobTransfer
    Inherits ObjectBase
    Public Class JobTransferItem
        Public Property JobID As String = ""
        Public Property JobClassID As String = ""
        Public Property WarehouseID As String = ""
        Public Property DeptID As String = ""
        Public Property ItemID As String = ""
        Public Property Quantity As Double = 0
        Public Property Serial As String = ""
    End Class
    Public Enum DirectionEnum
        TransferToAJob
        TransferFromAJob
    End Enum
    Public Property CostAccountID As String = ""
    Public Property Direction As DirectionEnum = DirectionEnum.TransferToAJob

    Private m_Items As List(Of JobTransferItem)

    ''' <summary>
    ''' Lines with no ItemID are skipped as blank. The checks run in order (quantity, warehouse,
    ''' job, job category, then serial), and the first failure sets ErrorMessage and ends the loop
    ''' with False.
    ''' </summary>
    Private Function ValidateEntries() As Boolean
        If String.IsNullOrEmpty(CostAccountID) Then
            ErrorMessage = "You must enter a cost account"
            Return False
        End If

        Dim Result As Boolean = True

        For Each objItem In m_Items
            If String.IsNullOrEmpty(objItem.ItemID) Then Continue For

            If objItem.Quantity <= 0 Then
                ErrorMessage = "The quantity must be greater then zero"

                Result = False

                Exit For
            End If

            If String.IsNullOrEmpty(objItem.WarehouseID) Then
                ErrorMessage = "You must enter a warehouse"

                Result = False

                Exit For
            End If

            If String.IsNullOrEmpty(objItem.JobID) Then
                ErrorMessage = "You must enter a Job"

                Result = False

                Exit For
            End If

            ' A Job Category is required only when the account-package property equals 5.
            If m_objProperties.Value(SolveTia.ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then
                If String.IsNullOrEmpty(objItem.JobClassID) Then
                    ErrorMessage = "You must enter a Job Category"

                    Result = False

                    Exit For
                End If
            End If

            Dim rs As New SolveTia.Recordset
            With rs
                ' An item not found in Inven passes the serial check, because only an existing row
                ' marked Serial demands a serial number.
                .Open("SELECT [PartType] FROM Inven WHERE ItemID = '" & SQLStr(objItem.ItemID) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                If .EOF = False Then
                    If (String.IsNullOrEmpty(objItem.Serial)) And (.Fields("PartType").Value = "Serial") Then
                        ' The recordset is closed here because Exit For skips the Close below.
                        .Close()

                        ErrorMessage = "You must supply a serial number!"

                        Result = False

                        Exit For
                    End If
                End If

                .Close()
            End With
        Next

        Return Result
    End Function

End Class

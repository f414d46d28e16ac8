' Adds to the sales record a state enum, two prompt flags and a quantity total for one part in one
' warehouse across its line items.
Partial Public Class SalesRecord
    Inherits SalesRecordBase

#Region "Constants"

    Public Enum SalesRecordStateEnum
        ModeNone ' Invalid mode
        ModeAdd 'Add New Record  
        ModeEdit ' Edit Existing Record 

    End Enum
#End Region

#Region "Methods, Functions, Subroutines"

    ''' <summary>
    ''' Returns 0 when Items is empty or no line matches; otherwise it sums the matching lines'
    ''' quantities, so lines of 3 and -1 give 2.
    ''' </summary>
    Public Function CalculateQuantity(ByVal Part As String, ByVal Warehouse As String) As Double


        Dim SLR As SalesLedRecord

        CalculateQuantity = 0


        For Each SLR In Me.Items

            If SLR.Product = Part And SLR.Warehouse = Warehouse Then

                CalculateQuantity = CalculateQuantity + SLR.Quantity
            End If

        Next

    End Function

#End Region

#Region "Properties"

    Public Property IsBypassNegativeQuantityPrompt As Boolean
    Public Property IsNegativeQuantityPrompt As Boolean


#End Region

End Class

''' <summary>
''' Maps two option buttons to an inventory valuation choice: Method reads FIFO when that button is
''' checked, otherwise weighted average, and setting it checks the matching button.
''' </summary>
Public Class ctlWizardInventory

    Public Enum EnumValuation
        FIFO = 0
        WeightedAverage = 1
    End Enum

    Public Property Method() As EnumValuation
        Get
            If (optInvenValFIFO.Checked = True) Then
                Return EnumValuation.FIFO
            Else
                Return EnumValuation.WeightedAverage
            End If
        End Get
        Set(ByVal value As EnumValuation)
            ' Any value other than FIFO, including an undefined one, selects weighted average.
            If value = EnumValuation.FIFO Then
                optInvenValFIFO.Checked = True
            Else
                optInvenValWA.Checked = True
            End If
        End Set
    End Property

    Public Sub SetFocusTo()
        Try
            optInvenValWA.Focus()
        Catch ex As Exception
        End Try
    End Sub

End Class

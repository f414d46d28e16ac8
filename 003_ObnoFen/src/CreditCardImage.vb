''' <summary>
''' Shows a card-brand picture for a card number: the brand text returned by CardTypeFromAccountNum
''' picks one of four embedded GIF images for picCreditCard and makes the control visible. Any other
''' result hides the whole control and leaves the earlier image in place.
''' </summary>
Public Class CreditCardImage

    Public Sub DisplayCreditCardImage(ByVal CardNumber As String)

        Select Case CardTypeFromAccountNum(CardNumber)
            Case "Visa"
                picCreditCard.Image = GetEmbeddedImage("imgVisa.gif")
                Me.Visible = True
            Case "AMEX"
                picCreditCard.Image = GetEmbeddedImage("imgAmericanExpress.gif")
                Me.Visible = True
            Case "MasterCard"
                picCreditCard.Image = GetEmbeddedImage("imgMasterCard.gif")
                Me.Visible = True
            Case "Discover"
                picCreditCard.Image = GetEmbeddedImage("imgDiscover.gif")
                Me.Visible = True
            Case Else
                Me.Visible = False
        End Select
    End Sub
End Class

''' <summary>
''' A modal dialog that collects credit card details through an embedded card control and hands them
''' back to the caller after it closes. The caller supplies a connection, settings and a customer
''' number. The settings decide whether fraud prevention is switched on in the control. The public
''' card properties read and write the control directly, so the form keeps no copy of the card data.
''' Pressing OK checks the name and expiry date, and only when both pass does the form close with an
''' OK result.
''' </summary>
Friend Class frmSalesCreditCard
    Inherits System.Windows.Forms.Form
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    ''' <summary>
    ''' Settings given in SetProperties, read there to choose the fraud prevention mode.
    ''' </summary>
    Private m_objProperties As RENBEDORProperties = Nothing
    Private m_szCustNo As String = ""
    Private m_szTrack2Data As String = ""
    Private m_bCardSwiped As Boolean = False

    'properties used to return values to the calling sub
    '   routine after this form is closed
    Public Property NameOnCard() As String
        Get
            NameOnCard = CtlCreditCard1.NameOnCard
        End Get
        Set(ByVal Value As String)
            CtlCreditCard1.NameOnCard = Value
        End Set
    End Property
    Public Property ExpireDate() As Date
        Get
            ExpireDate = CtlCreditCard1.ExpireDate
        End Get
        Set(ByVal Value As Date)
            CtlCreditCard1.ExpireDate = Value
        End Set
    End Property
    Public Property Authorization() As String
        Get
            Authorization = CtlCreditCard1.Authorization
        End Get
        Set(ByVal Value As String)
            CtlCreditCard1.Authorization = Value
        End Set
    End Property
    Public Property CardNumber() As String
        Get
            CardNumber = CtlCreditCard1.CardNumber
        End Get
        Set(ByVal Value As String)
            CtlCreditCard1.CardNumber = Value
        End Set
    End Property
    Public Property SecurityCode() As String
        Get
            SecurityCode = CtlCreditCard1.SecurityCode
        End Get
        Set(ByVal Value As String)
            CtlCreditCard1.SecurityCode = Value
        End Set
    End Property
    Public Property BillingZip() As String
        Get
            BillingZip = CtlCreditCard1.BillingZip
        End Get
        Set(ByVal Value As String)
            CtlCreditCard1.BillingZip = Value
        End Set
    End Property
    Public ReadOnly Property Track2Data() As String
        Get
            Track2Data = CtlCreditCard1.Track2Data
        End Get
    End Property
    Public ReadOnly Property CardSwiped() As Boolean
        Get
            CardSwiped = CtlCreditCard1.CardSwiped
        End Get
    End Property
    Public Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection)
        Me.m_objConn = obj
    End Sub
    ''' <summary>
    ''' Fraud prevention is enabled only when the card service setting is Intuit and the QBMS
    ''' connection ticket setting is non-empty. For example, with Intuit selected but an empty
    ''' ticket, it stays off.
    ''' </summary>
    Public Sub SetProperties(ByRef obj As RENBEDORProperties)
        m_objProperties = obj
        Call CtlCreditCard1.SetProperties(obj)
        ' The non-short-circuit And means both settings are read on every call.
        If CType((m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propCreditCardService) = modCreditCard.CreditCardServiceEnum.Intuit) And (Len(m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propQBMSConnTicket)) > 0), Boolean) Then
            CtlCreditCard1.FraudPreventionEnabled = True
        Else
            CtlCreditCard1.FraudPreventionEnabled = False
        End If
    End Sub
    Public Property CustNo() As String
        Get
            CustNo = m_szCustNo
        End Get
        Set(ByVal Value As String)
            ' The value is kept on the form and also pushed to the control, so the getter and the
            ' control agree.
            m_szCustNo = Value
            CtlCreditCard1.CustNo = Value
        End Set
    End Property
    Private Sub frmSalesCreditCard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' The name is checked before the expiry date, so at most one error shows per click. On any
    ''' error the form stays open for correction.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim bGoodDate As Boolean

        If (CtlCreditCard1.NameOnCard = "") Then
            Call ShowMessageBox("You must enter the name on the card", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Entry Error")
        Else
            'verify that the entry date is valid
            bGoodDate = False
            Try
                ' Date.MinValue is treated as "no expiry entered" and accepted.
                If (CtlCreditCard1.ExpireDate = Date.MinValue) Then
                    bGoodDate = True
                Else
                    Dim dtExpire As Date = CtlCreditCard1.ExpireDate
                    ' Both bounds are exclusive. 12/31/2029 passes, but 1/1/2030 and 1/1/1960
                    ' fail.
                    If (dtExpire > #1/1/1960#) And (dtExpire < #1/1/2030#) Then
                        bGoodDate = True
                    End If
                End If
            Catch ex As System.Exception
                'default to false
            End Try
            If (bGoodDate = False) Then
                Call ShowMessageBox("The expiration date you entered is invalid", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Entry Error")
            Else
                ' DialogResult is set before Close so a ShowDialog caller sees OK and can then
                ' read the card properties.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Call Me.Close()
            End If
        End If

    End Sub
    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
End Class

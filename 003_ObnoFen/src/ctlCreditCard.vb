' Provides a credit card entry control that fills its fields from a card swipe, from cards saved
' for a customer, or from typing, and hands the values back through properties. Call SetProperties
' before assigning CustNo, because the saved-card lookup exits while no properties object is set.
' Assigning CustNo reloads the card combo with decrypted card numbers. Choosing a card in the
' combo looks up its stored name and expiration. IsReadOnly only takes effect if it is set before
' the control's Load event.
Imports SolveTia

Public Class ctlCreditCard
    Private m_szTransID As String = ""
    Private m_szTrack2Data As String = ""
    ''' <summary>
    ''' Set only by the swipe dialog's ValidRead result and reset by ClearFields, so it reports
    ''' whether the current data came from a swipe.
    ''' </summary>
    Private m_bCardSwiped As Boolean = False
    Private m_szCustNo As String = ""
    Private m_Prop As ESCProperties

    ''' <summary>
    ''' Read only once, in the Load handler, to lock the inputs and hide the swipe button.
    ''' </summary>
    Private m_bReadOnly As Boolean = False

#Region "Read Only"
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop

        ' With the MerchantWarehouse service the card details panel is hidden and the
        ' authorization box is disabled, and this stays so for the life of the control.
        If m_Prop.Value(ESCPropertiesBase.eProperties.propCreditCardService) = CreditCardServiceEnum.MerchantWarehouse Then
            pnlCreditCardInfo.Visible = False
            tbAuthorization.Enabled = False
        End If

    End Sub
#End Region

    Public Function ValidateExpireDate() As Boolean
        If tbExpireMonth.TextLength = 0 Or tbExpireYear.TextLength = 0 Then
            ValidateExpireDate = False
        End If
    End Function

    Public Property IsReadOnly() As Boolean
        Get
            Return m_bReadOnly
        End Get
        Set(ByVal Value As Boolean)
            m_bReadOnly = Value
        End Set
    End Property

    Public Property FraudPreventionEnabled() As Boolean
        Get
            ' The getter reports only the security box's visibility, so after HideSecurity it
            ' reads False even though the billing zip fields stay visible.
            Return tbSecurity.Visible
        End Get
        Set(ByVal value As Boolean)
            lblSecurity.Visible = value
            tbSecurity.Visible = value
            lblBillingZip.Visible = value
            tbBillingZip.Visible = value
        End Set
    End Property

    Public Sub HideSecurity()
        lblSecurity.Visible = False
        tbSecurity.Visible = False
    End Sub

    Public Sub HideAuthorization()
        lblAuth.Visible = False
        tbAuthorization.Visible = False
    End Sub

    Public Property CustNo() As String
        Get
            Return m_szCustNo
        End Get
        Set(ByVal value As String)
            m_szCustNo = value
            ' Assigning the customer number rebuilds the saved-card list at once.
            LoadAccountCombo()
        End Set
    End Property

    Public Property NameOnCard() As String
        Get
            Return tbName.Text
        End Get
        Set(ByVal value As String)
            tbName.Text = value
        End Set
    End Property

    Public Property ExpireDate() As DateTime
        Get
            Try
                ' Val turns blank or non-numeric text into 0, which makes the DateTime constructor
                ' throw, so the getter returns MinValue. For example, month "3" and year "2027"
                ' give March 1, 2027.
                Dim dt As New DateTime(CInt(Val(tbExpireYear.Text)), CInt(Val(tbExpireMonth.Text)), 1)
                Return dt
            Catch ex As Exception
                Return DateTime.MinValue
            End Try
        End Get
        Set(ByVal value As DateTime)
            ' MinValue and years before 1900 both clear the two boxes, so they act as "no date".
            If value = DateTime.MinValue Then
                tbExpireMonth.Text = ""
                tbExpireYear.Text = ""
            Else
                If value.Year < 1900 Then
                    tbExpireMonth.Text = ""
                    tbExpireYear.Text = ""
                Else
                    tbExpireMonth.Text = value.Month.ToString
                    tbExpireYear.Text = value.Year.ToString
                End If
            End If
        End Set

    End Property

    Public Property Authorization() As String
        Get
            Return tbAuthorization.Text
        End Get
        Set(ByVal value As String)
            tbAuthorization.Text = value
            ' A non-empty authorization code locks the box so it can't be edited, while an empty
            ' one unlocks it.
            If Len(value) > 0 Then
                tbAuthorization.ReadOnly = True
            Else
                tbAuthorization.ReadOnly = False
            End If
        End Set
    End Property

    Public Property CardNumber() As String
        Get
            ' When no list entry is selected, the text typed into the combo is used as the card
            ' number.
            If Len(cbNumber.Value) = 0 Then
                Return cbNumber.Text
            Else
                Return cbNumber.Value
            End If
        End Get
        Set(ByVal value As String)
            If cbNumber.ValueExists(value) Then
                cbNumber.Value = value
            Else
                'Add the name value pair
                cbNumber.AddNameValue(CreditCardAccountNameForDisplay(CardTypeFromAccountNum(value), value), value, False)
                cbNumber.Value = value
            End If
        End Set
    End Property

    Public Property SecurityCode() As String
        Get
            Return tbSecurity.Text
        End Get
        Set(ByVal value As String)
            tbSecurity.Text = value
        End Set
    End Property

    Public Property BillingZip() As String
        Get
            Return tbBillingZip.Text
        End Get
        Set(ByVal value As String)
            tbBillingZip.Text = value
        End Set
    End Property

    Public Property Track2Data() As String
        Get
            Return m_szTrack2Data
        End Get
        Set(ByVal value As String)
            m_szTrack2Data = value
        End Set
    End Property

    Public Property TransID() As String
        Get
            Return m_szTransID
        End Get
        Set(ByVal value As String)
            m_szTransID = value
        End Set
    End Property

    Public ReadOnly Property CardSwiped() As Boolean
        Get
            Return m_bCardSwiped
        End Get
    End Property


    Private Sub cmdSwipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSwipe.Click
        Dim frmSwipe As frmCreditCardSwipe
        Try
            frmSwipe = New frmCreditCardSwipe
            With frmSwipe
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    'Success
                    m_bCardSwiped = .ValidRead
                    If CardSwiped Then
                        If Not cbNumber.ValueExists(.CardNumber) Then
                            'Add the name value pair
                            cbNumber.AddNameValue(CreditCardAccountNameForDisplay(.CardType, .CardNumber), .CardNumber, False)
                        End If
                        cbNumber.Value = .CardNumber

                        m_szTrack2Data = .Track2Data
                        tbName.Text = .NameOnCard
                        Try
                            ' The expiration string is split at "/". The first part goes to the
                            ' month box, and the second part goes to the year box, with 2000 added
                            ' when it is under 50. For example, "03/27" gives month 3 and year
                            ' 2027.
                            Dim szTok() = .ExpireDate.Split("/")
                            Dim szMonth As String = CInt(szTok(1))
                            Dim szYear As String = CInt(szTok(0))
                            If szMonth < 50 Then szMonth += 2000
                            tbExpireMonth.Text = szYear.ToString
                            tbExpireYear.Text = szMonth.ToString
                        Catch ex As Exception
                            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error")
                        End Try
                    Else
                        ClearFields()
                    End If
                    ' Runs for both valid and failed reads, so after ClearFields the picture is
                    ' refreshed with an empty number.
                    picCreditCard.DisplayCreditCardImage(cbNumber.Value)
                End If
            End With
        Catch ex As Exception
            ShowMessageBox("ctlCreditCard: Error swiping", MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Public Sub ClearFields()
        Try
            cbNumber.Value = ""
            cbNumber.Text = ""
            tbName.Text = ""
            tbSecurity.Text = ""
            tbBillingZip.Text = ""
            ' Clearing sets the expiration to the current month and year rather than leaving it
            ' blank.
            tbExpireMonth.Text = Now.Month.ToString
            tbExpireYear.Text = Now.Year.ToString
            tbAuthorization.Text = ""
            tbAuthorization.ReadOnly = False
            m_bCardSwiped = False
            picCreditCard.Visible = False
            m_szTransID = ""
        Catch ex As Exception
            ShowMessageBox("ctlCreditCard: Error clearing fields", MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub tbName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbName.KeyPress
        Properstring(sender, e, False)
    End Sub

    Private Sub LoadAccountCombo()
        Try
            ' Without properties there is no connection, so the combo is left unchanged.
            If m_Prop Is Nothing Then Exit Sub
            Dim CC As New Recordset
            Dim Crypto As New EncryptString
            Dim Number As String

            cbNumber.ClearNameValue()
            ' Customer number "0000000" leaves the list empty after it is cleared, and no query
            ' runs.
            If m_szCustNo <> "0000000" Then
                With CC
                    ' Single quotes in the customer number are doubled so the value stays inside
                    ' the SQL string literal. Newer rows (higher Serial) come first, so when the
                    ' same number is stored twice the newest row supplies its display name.
                    .Open("SELECT [Card], [Number] FROM [CredCard] WHERE [CustNo] = '" & Replace(m_szCustNo, "'", "''") & "' AND [Number] <> '' ORDER BY [Serial] DESC", m_Prop.ConnectionObject)
                    Try
                        Do While Not .EOF
                            Try
                                Number = .Fields("Number").Value
                                If Len(Number) > 0 Then
                                    ' Numbers are stored encrypted and are decrypted before they
                                    ' are shown or compared.
                                    Number = Crypto.Decrypt(Number)
                                End If
                                If Not cbNumber.ValueExists(Number) Then
                                    'Add the name value pair
                                    cbNumber.AddNameValue(CreditCardAccountNameForDisplay(.Fields("Card").Value, Number), Number, False)
                                End If
                            Catch ex As Exception

                            End Try
                            .MoveNext()
                        Loop
                    Catch ex As Exception
                        ShowMessageBox("ctlCreditCard: Error loading combo:" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
                    End Try
                    .Close()
                End With
                CC = Nothing
            End If
        Catch ex As Exception
            ShowMessageBox("ctlCreditCard: Error loading combo:" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub cbNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbNumber.Leave
        If String.IsNullOrEmpty(cbNumber.Value) Then
            ' When nothing is selected, the typed text decides which card image is shown.
            picCreditCard.DisplayCreditCardImage(cbNumber.Text)
        Else
            picCreditCard.DisplayCreditCardImage(cbNumber.Value)
        End If
    End Sub

    Private Sub cbNumber_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbNumber.SelectedValueChanged
        ' The lookup runs only when the combo has focus, so a Value set in code by CardNumber or a
        ' swipe does not overwrite the name or expiration.
        If Me.ActiveControl Is sender Then
            Dim sz As String

            sz = cbNumber.Value

            If sz <> "" Then

                Dim crypt As New EncryptString

                ' The selected number is encrypted to compare it with the stored column. A match
                ' is found only if Encrypt produces the same text that is stored.
                sz = crypt.Encrypt(sz)

                Dim rs As New Recordset

                With rs
                    .Open("SELECT * FROM [CredCard] WHERE [Number] = '" + Replace(sz, "'", "''") + "'", m_Prop.ConnectionObject)
                    If Not .EOF Then
                        tbName.Text = .Fields("Name").Value
                        ' A null Expire clears both boxes. Otherwise the month and year are taken
                        ' from the stored date.
                        If .Fields("Expire").Value Is DBNull.Value Then
                            tbExpireMonth.Text = ""
                            tbExpireYear.Text = ""
                        Else
                            tbExpireMonth.Text = CDate(.Fields("Expire").Value).Month.ToString
                            tbExpireYear.Text = CDate(.Fields("Expire").Value).Year.ToString
                        End If
                    End If
                    .Close()
                End With
                rs = Nothing
            End If

            picCreditCard.DisplayCreditCardImage(cbNumber.Value)

        End If
    End Sub

    Private Sub tbExpire_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbExpireMonth.Enter, tbExpireYear.Enter
        ' Sender is late-bound, so selecting all the text works for both expiration boxes.
        sender.SelectionStart = 0
        sender.SelectionLength = sender.TextLength
    End Sub

    Private Sub tbExpire_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbExpireMonth.MouseDown, tbExpireYear.MouseDown
        sender.SelectionStart = 0
        sender.SelectionLength = sender.TextLength
    End Sub

    Private Sub tbExpireMonth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbExpireMonth.Validating
        Dim n As Integer
        ' The month is clamped to 1–12. Blank or non-numeric text gives 0 and becomes 1, and "15"
        ' becomes 12.
        n = CInt(Val(tbExpireMonth.Text))
        If n < 1 Then n = 1
        If n > 12 Then n = 12
        tbExpireMonth.Text = n.ToString
    End Sub

    Private Sub tbExpireYear_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbExpireYear.Validating
        Dim n As Integer
        n = CInt(Val(tbExpireYear.Text))
        ' Two-digit years under 20 become 20xx, and the result is clamped to 1960–2050. For
        ' example, "5" becomes 2005, and "25" stays 25 and is then raised to 1960.
        If n < 20 Then n = n + 2000
        If n < 1960 Then n = 1960
        If n > 2050 Then n = 2050
        tbExpireYear.Text = n.ToString
    End Sub

    Private Sub ctlCreditCard_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Locks each input and hides the swipe button. Because this runs only at load, changing
        ' IsReadOnly later has no effect on the controls.
        If m_bReadOnly = True Then
            cbNumber.Enabled = False
            tbExpireMonth.ReadOnly = True
            tbExpireYear.ReadOnly = True
            tbName.ReadOnly = True
            tbSecurity.ReadOnly = True
            tbBillingZip.ReadOnly = True
            cmdSwipe.Visible = False
        End If
    End Sub
End Class

' Gathers a locked financial period range and an optional invoice number range for posting
' invoices to Peachtree, then hands everything to a progress form that does the posting. Callers
' set the logon name and date, the properties and the Peachtree object beforehand; SetProperties
' must come before InitializeForm, which queries Sales through that connection. After the progress
' dialog closes, a usage notice is sent and this form closes.
Option Strict Off
Imports System.Windows.Forms
Public Class frmPeachtreePost
    Private m_LogonName As String = ""
    Private m_LogonDate As Date

    Private m_Prop As ESCProperties

    Private m_PT As PeachtreeInt = Nothing
    Public Property BackupLabelVisible() As Boolean
        Get
            Return pnlBackup.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlBackup.Visible = value
        End Set
    End Property
    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_PT = PTObject
        ' Both period boxes are filled from the Peachtree object and disabled, so the user cannot
        ' change the posting period here.
        txtFinPeriod.Text = m_PT.CurrentPeriod()
        txtFinPeriod.Enabled = False

        txtFinPeriodTo.Text = m_PT.CurrentPeriodTo()
        txtFinPeriodTo.Enabled = False

    End Sub
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
    End Sub
    Public Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(ByVal value As String)
            m_LogonName = value
        End Set
    End Property
    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal value As Date)
            m_LogonDate = value
        End Set
    End Property
    Public Sub InitializeForm()
        Dim PeriodDate As Date
        Dim Period As String

        ' Looks at the month before the logon date: a logon in January gives December of the prior
        ' year, formatted as four-digit year then two-digit month.
        PeriodDate = DateAdd("m", -1, LogonDate)
        Period = Format(PeriodDate, "yyyyMM")
        Dim Sales As New SolveTia.Recordset

        ' Any unposted, unheld, non-quote invoice in that month makes the warning label visible;
        ' no rows leaves it hidden.
        Sales.Open("SELECT Invoice FROM Sales WHERE [Post] <> 'P' and [Hold] = 0 and Sales.InvType <> 'Quote' and [Period] = '" & Period & "'", _
               m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

        If Not Sales.EOF Then
            lblWarning.Visible = True
        End If
        Sales.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp("Posting Invoices to Peachtree")
    End Sub

    Private Sub txtFromInvoice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFromInvoice.TextChanged

    End Sub

    Private Sub txtFromInvoice_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFromInvoice.Validated
        ' A positive numeric entry is zero-padded to ten digits, so "123" becomes "0000000123".
        ' Text such as "12abc" passes Val but fails IsNumeric and is left as typed.
        If Len(txtFromInvoice.Text) > 0 Then
            If Val(txtFromInvoice.Text) > 0 Then
                If IsNumeric(txtFromInvoice.Text) Then
                    txtFromInvoice.Text = Format(Val(txtFromInvoice.Text), "0000000000")
                End If
            End If

            ' A filled From copies itself into an empty To, giving a single-invoice range, while
            ' clearing From also clears To.
            If Len(txtToInvoice.Text) = 0 Then
                txtToInvoice.Text = txtFromInvoice.Text
            End If
        Else
            txtToInvoice.Text = ""
        End If
    End Sub

    Private Sub txtToInvoice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtToInvoice.TextChanged

    End Sub

    Private Sub txtToInvoice_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtToInvoice.Validated
        If Len(txtToInvoice.Text) > 0 Then
            If Val(txtToInvoice.Text) > 0 Then
                If IsNumeric(txtToInvoice.Text) Then
                    txtToInvoice.Text = Format(Val(txtToInvoice.Text), "0000000000")
                End If
            End If
        End If
    End Sub
    Public Sub SetFilters(ByVal FromInvoice As String, ByVal ToInvoice As String)
        txtFromInvoice.Text = FromInvoice
        txtToInvoice.Text = ToInvoice
    End Sub

    ''' <summary>
    ''' Every value this form holds is passed on, and ShowDialog blocks until the progress form is
    ''' closed.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Form As New frmPeachtreePostProgress

        With Form
            .LogonName = m_LogonName
            .LogonDate = m_LogonDate
            .SetProperties(m_Prop)
            .SetPeachtreeObject(m_PT)
            .FinPeriod = txtFinPeriod.Text
            .FinPeriodTo = txtFinPeriodTo.Text
            .FromInvoice = txtFromInvoice.Text
            .ToInvoice = txtToInvoice.Text
            .ShowDialog()
        End With
        Form = Nothing

        Try
            Dim strApplicationName As String = "ESC"
            Dim MyArray() As String
            Dim strVersion As String = Application.ProductVersion
            Dim strSplitA, strSplitB, strSplitC As String
            MyArray = strVersion.Split(CChar("."))
            strSplitA = MyArray(0)
            strSplitB = MyArray(1)
            strSplitC = MyArray(3)

            strVersion = Format(Integer.Parse(strSplitA), "###0") & "." & _
                         Format(Integer.Parse(strSplitB), "###0") & "." & _
                         Format(Integer.Parse(strSplitC), "###0")
            Dim msgBody As String = "Post to Peachtree"
            ' The message text is the application name, version and body separated by tabs. Any
            ' failure here is swallowed, so the form still closes.
            MobileMessage.SendMobileMsg(m_Prop.ConnectionObject, "", MobileMessage.eMsgType.eMsgTypeUsageNotify, strApplicationName & vbTab & strVersion & vbTab & msgBody, Date.MinValue)
        Catch ex As Exception

        End Try

        Me.Close()
    End Sub
End Class

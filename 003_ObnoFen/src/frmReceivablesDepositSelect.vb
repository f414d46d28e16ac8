''' <summary>
''' Dialog that asks for a date and a payment method. The method combo is filled from the connection
''' given to SetConnection the first time it is entered while empty, so SetConnection must come
''' first. OK copies the picker date and the combo value into fields, sets DialogResult to OK and
''' closes the form. SelectedDate and PaymentMethod return those fields, which keep Nothing and an
''' empty string if the dialog closes any other way.
''' </summary>
Public Class frmReceivablesDepositSelect

    Private m_SelectedDate As Date = Nothing
    Private m_PaymentMethod As String = ""
    Private m_Conn As SolveTia.DatabaseConnection

#Region "Windows Form Designer generated code"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Private Sub cbPayMethod_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPayMethod.Enter
        If cbPayMethod.Items.Count = 0 Then
            cbPayMethod.SetConnection(m_Conn)
            cbPayMethod.FillNameValue(ctlADOFillCombo.FillTypeEnum.PaymentMethod, "", "", False)
        End If
    End Sub

    Private Sub frmPayablesPaySelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpDate.Value = Nothing
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_SelectedDate = CDate(dtpDate.Value)
        m_PaymentMethod = cbPayMethod.Value

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Public ReadOnly Property SelectedDate() As Date
        Get
            Return m_SelectedDate
        End Get
    End Property

    Public ReadOnly Property PaymentMethod() As String
        Get
            Return m_PaymentMethod
        End Get
    End Property

End Class

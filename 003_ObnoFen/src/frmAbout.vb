''' <summary>
''' The about box: product, version and compile date, the open company and its database, and the
''' licence (customer number, users, evaluation days left). The setters come from About.
''' </summary>
Friend Class frmAbout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These setters only store their values. The labels are filled in frmAbout_Load, so
    ''' SetProperties and SetCompany must be called before the form is shown.
    ''' </summary>
    Private m_Prop As ESCProperties = Nothing
    Private m_Lic As LansaZo = Nothing
    Private m_objCompany As Object = Nothing

    Public Sub SetProperties(ByRef Prop As ESCProperties, ByVal Lic As LansaZo)
        m_Prop = Prop
        m_Lic = Lic
    End Sub

    Public Sub SetCompany(ByVal obj As Object)
        m_objCompany = obj
    End Sub

    ''' <summary>
    ''' Unlike SetProperties and SetCompany, this writes its label at once.
    ''' </summary>
    Public Sub SetVersion(ByVal szVersion As String)
        lblVersion.Text = "Version " & szVersion
    End Sub

    Public Sub SetCompileDate(ByVal szDate As String)
        lblCompileDate.Text = "Compiled " & szDate
    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AcceptButton = btnOK
        lblProduct.Text = Application.ProductName
        lblCopyright.Text = "Copyright " & Year(Now) & " " & Application.CompanyName
        If m_Prop IsNot Nothing Then lblCompany.Text = "Company: " & m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyName)
        ' The database line appears only when the company object is a WelnoRix. Any other object,
        ' or Nothing, leaves that label as designed.
        If TypeOf m_objCompany Is WelnoRix Then
            With CType(m_objCompany, WelnoRix)
                lblDatabase.Text = "Database: " & .Database & " on " & .Server
            End With
        End If
        If m_Lic IsNot Nothing Then
            lblCustomer.Text = "Customer number: " & m_Lic.Customer
            lblUsers.Text = "Licensed users: " & m_Lic.Users
            ' The days-left line is shown only when EvalExp is later than Date.MinValue.
            If m_Lic.EvalExp > Date.MinValue Then lblEvaluation.Text = "Evaluation days left: " & m_Lic.EvaluationDaysLeft
        End If
    End Sub

End Class

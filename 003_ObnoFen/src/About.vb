''' <summary>
''' Collects what an about dialog needs (a properties object, a license object, a company object,
''' version and compile date) through the IAbout setters, and hands them to a new frmAbout only when
''' ShowDialog runs. The setters may be called in any order beforehand, and anything never set is
''' passed on as Nothing or an empty string. Each ShowDialog call creates, shows and disposes its
''' own form.
''' </summary>
Public Class About
    Implements IAbout

#Region "PRIVATE/PROTECTED MEMBER VARIABLES/RUTINES"

    Private m_Prop As RENBEDORProperties = Nothing
    Private m_objCompany As Object = Nothing
    Private m_szVersion As String = ""
    Private m_szCompileDate As String = ""
    Private m_Lic As LansaZo

#End Region
#Region "PUBLIC ROUTINES"
    Public Sub SetCompileDate(ByVal szDate As String) Implements IAbout.SetCompileDate
        m_szCompileDate = szDate
    End Sub

    Public Sub SetCompany(ByVal obj As Object) Implements IAbout.SetCompany
        m_objCompany = obj
    End Sub

    Public Sub ShowDialog() Implements IAbout.ShowDialog
        Dim frm As frmAbout = New frmAbout
        With frm
            .SetProperties(m_Prop, m_Lic)
            .SetCompany(m_objCompany)
            .SetVersion(m_szVersion)
            .SetCompileDate(m_szCompileDate)
            .ShowDialog()
            .Dispose()
        End With
        frm = Nothing
    End Sub
    Public Sub SetVersion(ByVal szVersion As String) Implements IAbout.SetVersion
        m_szVersion = szVersion

    End Sub

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties, ByVal Lic As LansaZo) Implements IAbout.SetProperties
        m_Prop = Prop
        m_Lic = Lic
    End Sub
#End Region

End Class

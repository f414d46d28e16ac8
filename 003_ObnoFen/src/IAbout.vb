''' <summary>
''' The About box: company, version, compile date, settings and licence shown.
''' </summary>
Public Interface IAbout
    Sub SetCompileDate(ByVal szDate As String)
    Sub SetCompany(ByVal obj As Object)
    Sub ShowDialog()
    Sub SetVersion(ByVal szVersion As String)
    Sub SetProperties(ByRef Prop As ESCProperties, ByVal Lic As LansaZo)
End Interface

' Wraps a tax-code dialog form, passing it the held connection and properties (Nothing if never
' set) and showing it modally to add or edit a code. FillGridRow stages up to six rows, which
' AddNew copies into its new form before showing it, returning the form's Record afterwards.
Imports SolveTia

Public Class TaxCodes
    Implements ITaxCodes

    Dim m_Conn As DatabaseConnection = Nothing
    Dim m_Prop As RENBEDORProperties = Nothing

    ''' <summary>
    ''' Index 0 is never used; rows 1 to 6 match the iRow values FillGridRow stores.
    ''' </summary>
    Dim m_szAccount(6) As String
    Dim m_szVendor(6) As String
    Dim m_dblRate(6) As Double
    Dim m_szLineName(6) As String

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements ITaxCodes.SetConnection
        m_Conn = Conn
    End Sub
    Public Sub SetProperties(ByRef Prop As RENBEDORProperties) Implements ITaxCodes.SetProperties
        m_Prop = Prop
    End Sub
    Public Function AddNew(Optional ByVal TaxCode As String = "", Optional ByVal Desc As String = "") As String Implements ITaxCodes.AddNew
        Dim frm As New frmTaxCodes
        frm.SetConnection(m_Conn)
        frm.SetProperties(m_Prop)
        frm.AddNew(TaxCode, Desc)

        For i As Integer = 1 To 6
            ' A staged row with empty account and vendor is skipped even if its name or rate is
            ' set.
            If Len(m_szAccount(i)) > 0 Or Len(m_szVendor(i)) > 0 Then
                frm.FillGridRow(i, m_szAccount(i), m_szLineName(i), m_dblRate(i), m_szVendor(i), True, True, True, True)
            End If
        Next

        frm.ShowDialog()
        ' Record is read before Dispose so the result survives the form.
        AddNew = frm.Record
        frm.Dispose()
    End Function
    Public Sub Modify(ByVal TaxCode As String) Implements ITaxCodes.Modify
        Dim frm As New frmTaxCodes
        frm.SetConnection(m_Conn)
        frm.SetProperties(m_Prop)
        frm.Modify(TaxCode)
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    Public Sub New()
        For i As Integer = 1 To 6
            m_szAccount(i) = ""
            m_szVendor(i) = ""
            m_dblRate(i) = 0
            m_szLineName(i) = ""
        Next
    End Sub
    ''' <summary>
    ''' Staged rows are never cleared, so they reappear in every later AddNew; an iRow above 6
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Public Sub FillGridRow(ByVal iRow As Integer, ByVal szAccount As String, ByVal szName As String, ByVal dblRate As Double, ByVal szVendor As String) Implements ITaxCodes.FillGridRow
        m_szAccount(iRow) = szAccount
        m_szVendor(iRow) = szVendor
        m_dblRate(iRow) = dblRate
        m_szLineName(iRow) = szName
    End Sub
End Class

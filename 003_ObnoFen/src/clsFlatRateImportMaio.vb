''' <summary>
''' The Maio price book: EXP_INFO.TXT in the import folder, one tab-separated line per item
''' (category, item number, description, price), each added as a part; its cost goes to the cost
''' accounts chosen for the import.
''' </summary>
Public Class clsFlatRateImportMaio
    Inherits clsFlatRateImportBase

    Private Const C_CAT = 0
    Private Const C_PART = 1
    Private Const C_DESC = 2
    Private Const C_PRICE = 3

    Private m_objSourceFile As BinaryStreamReader = Nothing

    Public Sub New()
        m_szFlatRateSystemID = "MA"
    End Sub

    Protected Overrides Function Initialize() As Boolean
        Try
            m_objSourceFile = New BinaryStreamReader(IO.Path.Combine(Directory, "EXP_INFO.TXT"))
            Return True
        Catch e As Exception
            ErrorDescription = e.Message
            Return False
        End Try
    End Function

    Protected Overrides Function Process() As Boolean
        Try
            ProgressTotal = m_objSourceFile.Length()
            Dim szLine As String = m_objSourceFile.Readline()
            Do While Not String.IsNullOrEmpty(szLine) And Not Cancelled
                ProgressPosition = m_objSourceFile.Position()
                Dim aryLine() As String = ParseTabDelimetedLine(szLine, True)
                If aryLine.Length > C_PRICE Then
                    Dim dPrice As Double = Val(aryLine(C_PRICE).Replace(",", ""))
                    If AddIndividualPart(aryLine(C_CAT), "", aryLine(C_PART), aryLine(C_DESC), "", "", dPrice, dPrice, dPrice, dPrice, "", "") Then ImportedPartsCount += 1
                End If
                szLine = m_objSourceFile.Readline()
            Loop
            Return True
        Catch e As Exception
            ErrorDescription = e.Message
            Return False
        End Try
    End Function

    Protected Overrides Sub Deinitialize()
        If m_objSourceFile IsNot Nothing Then m_objSourceFile.Close()
        m_objSourceFile = Nothing
    End Sub

End Class

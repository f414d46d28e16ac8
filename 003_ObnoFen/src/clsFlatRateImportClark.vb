''' <summary>
''' Blanks all eight column captions, then opens the file named by Filename just to confirm it can
''' be read, closing it again at once. Process returns True only when the open succeeded; no rows
''' are read or added.
''' </summary>
Public Class clsFlatRateImportClark
    Inherits clsFlatRateImportBase


    Private Const C_EZNUM = 1
    Private Const C_MFG = 2
    Private Const C_PART = 3
    Private Const C_DESC = 4
    Private Const C_CAT = 5
    Private Const C_PRICE = 6
    Private Const C_COST = 7
    Private Const C_UNITMEASURE = 8
    Private Const C_MAX = 9

    Property Filename As String
    Public Sub New()
        m_szFlatRateSystemID = "CL"
    End Sub
    Protected Overrides Sub Deinitialize()

    End Sub

    Protected Overrides Function Initialize() As Boolean

    End Function
    Protected Overrides Function Process() As Boolean
        ColHeader1 = ""
        ColHeader2 = ""
        ColHeader3 = ""
        ColHeader4 = ""
        ColHeader5 = ""
        ColHeader6 = ""
        ColHeader7 = ""
        ColHeader8 = ""

        Dim bRetCode As Boolean = False
        Dim objInfoFile As BinaryStreamReader = Nothing

        Try
            objInfoFile = New BinaryStreamReader(Filename)
            If (objInfoFile Is Nothing) Then Throw New System.ApplicationException("Unable to open source file:" & Filename)
            bRetCode = True
        Catch e As Exception
            ErrorDescription = e.Message
            Return False
        Finally
            ' The reader is closed on every path, including the Return False inside the Catch.
            If objInfoFile IsNot Nothing Then objInfoFile.Close()
            objInfoFile = Nothing
        End Try
        Return bRetCode

    End Function
End Class

Option Strict Off
Option Explicit On

''' <summary>
''' Reprices the stock: prices A, B and C of every inventory part with a markup code are worked out
''' again from its base price (cost) and buy/sell ratio through the code's ranges (Inven.CalcMarkup).
''' ShowForm asks first and returns True when prices were written.
''' </summary>
Public Class InvUpdatePricing
    Implements IInvUpdatePricing

    Private m_objProperties As ESCProperties

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IInvUpdatePricing.SetProperties
        m_objProperties = Prop
    End Sub

    Public Sub Dispose() Implements IInvUpdatePricing.Dispose
        m_objProperties = Nothing
    End Sub

    Public Function ShowForm() As Boolean Implements IInvUpdatePricing.ShowForm
        If ShowMessageBox("Recalculate prices A, B and C of every inventory part that has a markup code?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Update Pricing") <> MsgBoxResult.Yes Then Return False
        Dim n As Integer = UpdatePrices()
        ShowMessageBox(n & " part(s) repriced.", MsgBoxStyle.Information, "Update Pricing")
        Return n > 0
    End Function

    ''' <summary>Writes the new prices; returns how many parts were repriced.</summary>
    Friend Function UpdatePrices() As Integer
        Dim conn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        Dim inv As New Inven
        inv.ConnectionObject = conn
        inv.PropertiesObject = m_objProperties
        Dim rs As SolveTia.Recordset = OpenParams(conn, "SELECT Part, MarkupCode, BPrice, BuySellR FROM Inven WHERE MarkupCode <> '' AND Type = 'I' AND PartType <> 'Assembly'")
        Dim n As Integer = 0
        Do Until rs.EOF
            Dim code As String = CStr(rs.Fields("MarkupCode").Value).Trim
            Dim cost As Double = Val(rs.Fields("BPrice").Value & "")
            Dim ratio As Double = Val(rs.Fields("BuySellR").Value & "")
            If ratio = 0 Then ratio = 1
            ExecuteParams(conn, "UPDATE Inven SET PriceA = ?, PriceB = ?, PriceC = ? WHERE Part = ?",
                          inv.CalcMarkup(code, "A", cost, ratio), inv.CalcMarkup(code, "B", cost, ratio), inv.CalcMarkup(code, "C", cost, ratio), rs.Fields("Part").Value)
            n += 1
            rs.MoveNext()
        Loop
        rs.Close()
        inv.Dispose()
        Return n
    End Function

End Class

Option Strict Off
Option Explicit On

''' <summary>
''' Reprices the flat-rate book: each breakdown row (FRP, Count 0 to 5 = the rate kinds of
''' Inven.CalcFlatRatePrice: standard, additional, after hours, both, agreement, agreement and
''' additional) of every part is worked out again from the part's price A and flat-rate labour
''' hours with the company's flat-rate settings and default tax code. ShowForm asks first.
''' </summary>
Public Class InvUpdateFRP
    Implements IInvUpdateFRP

    Private m_objProperties As ESCProperties

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IInvUpdateFRP.SetProperties
        m_objProperties = Prop
    End Sub

    Public Sub Dispose() Implements IInvUpdateFRP.Dispose
        m_objProperties = Nothing
    End Sub

    Public Function ShowForm() As Boolean Implements IInvUpdateFRP.ShowForm
        If ShowMessageBox("Recalculate the flat rate prices of every flat rate part?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Update Flat Rate Pricing") <> MsgBoxResult.Yes Then Return False
        Dim n As Integer = UpdatePrices()
        ShowMessageBox(n & " flat rate price(s) recalculated.", MsgBoxStyle.Information, "Update Flat Rate Pricing")
        Return n > 0
    End Function

    ''' <summary>Writes the new breakdowns; returns how many rows were recalculated.</summary>
    Friend Function UpdatePrices() As Integer
        Dim conn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        Dim inv As New Inven
        inv.ConnectionObject = conn
        inv.PropertiesObject = m_objProperties
        Dim tax As New TaxCode
        tax.SetProperties(m_objProperties)
        If Not tax.Load(m_objProperties.Value(ESCPropertiesBase.eProperties.propDefTaxCode) & "") Then tax.SalesTax = False
        Dim rs As SolveTia.Recordset = OpenParams(conn, "SELECT FRP.Part, FRP.[Count], Inven.PriceA, Inven.FRPLabor FROM FRP INNER JOIN Inven ON Inven.Part = FRP.Part WHERE FRP.[Count] BETWEEN 0 AND 5")
        Dim n As Integer = 0
        Do Until rs.EOF
            Dim trip, labor, matl, taxAmt As Double
            Dim total As Double = inv.CalcFlatRatePrice(Val(rs.Fields("PriceA").Value & ""), Val(rs.Fields("FRPLabor").Value & ""), trip, labor, matl, CShort(rs.Fields("Count").Value), taxAmt, tax)
            ExecuteParams(conn, "UPDATE FRP SET Material = ?, Labor = ?, Tax = ?, Trip = ?, Total = ? WHERE Part = ? AND [Count] = ?",
                          matl, labor, taxAmt, trip, total, rs.Fields("Part").Value, rs.Fields("Count").Value)
            n += 1
            rs.MoveNext()
        Loop
        rs.Close()
        inv.Dispose()
        Return n
    End Function

End Class

' Wraps the purchase-order search form behind IPurchaseOrderSearch. A caller sets TransMode and
' passes the properties through SetProperties before calling ShowDialog. Both values are handed to
' a new form, and the form's Selected value is returned only when the user confirms with OK.
Imports SolveTia

Public Class PurchaseOrderSearch
    Implements IPurchaseOrderSearch

    Private m_Prop As ESCProperties
    Private m_Mode As IPurchaseOrder.TransType = IPurchaseOrder.TransType.ePurchaseOrder


    Property TransMode() As IPurchaseOrder.TransType Implements IPurchaseOrderSearch.TransMode
        Get
            TransMode = m_Mode
        End Get
        Set(ByVal Value As IPurchaseOrder.TransType)
            m_Mode = Value
        End Set
    End Property


    Public Sub SetProperties(ByVal Prop As SolveTia.ESCProperties) Implements IPurchaseOrderSearch.SetProperties
        m_Prop = Prop
    End Sub


    Public Function ShowDialog() As String Implements IPurchaseOrderSearch.ShowDialog
        Dim frm As New frmPurchaseOrderSearch
        Dim szReturn As String = ""


        With frm
            .SetProperties(m_Prop)
            .TransMode = m_Mode
            ' Returns an empty string when the dialog is cancelled or closed without OK.
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                szReturn = .Selected
            End If

            .Dispose()
        End With

        ShowDialog = szReturn
    End Function
End Class

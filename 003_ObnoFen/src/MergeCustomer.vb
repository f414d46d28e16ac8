' Exposes the customer-merge dialog to COM callers. One frmMergeCustomer instance lives as long as
' this object, and SetProperties and SetSourceCustomerLocation forward their settings to it.
' ShowDialog opens it only after a privilege check.
Option Strict Off
Option Explicit On
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class MergeCustomer

    Dim m_frm As New frmMergeCustomer
    Dim m_User As String
    Dim m_Prop As RENBEDORProperties

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop
        Call m_frm.SetProperties(Prop)
    End Sub

    Public Property CurrentUser() As String
        Get
            CurrentUser = m_User
        End Get
        Set(ByVal Value As String)
            m_User = Value
        End Set
    End Property

    Public Sub ShowDialog()
        ' SetProperties must be called first, because m_Prop is read here. An unset CurrentUser
        ' passes Nothing to CheckPrivilege, and a False result leaves the form unshown.
        If CheckPrivilege(m_Prop.ConnectionObject, m_User, "Merge Customer", False) Then
            Call m_frm.ShowDialog()
        End If
    End Sub

    Public Sub SetSourceCustomerLocation(ByVal Cust As String, ByVal Loc As String)
        Call m_frm.SetSourceCustomerLocation(Cust, Loc)
    End Sub

End Class

''' <summary>
''' Holds two strings behind ICustomerSortCode, Sort and Desc, and is marked for binary
''' serialization. Both start empty, and both setters turn Nothing into an empty string, so neither
''' getter ever returns Nothing.
''' </summary>
<System.Serializable()> Public Class CustomerSortCode : Implements ICustomerSortCode

    Private m_Sort As String = ""
    Private m_Desc As String = ""

#Region "ICustomerSortCode"
    Public Property Desc() As String Implements ICustomerSortCode.Desc
        Get
            Return m_Desc
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Desc = Value
        End Set
    End Property

    Public Property Sort() As String Implements ICustomerSortCode.Sort
        Get
            Return m_Sort
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            m_Sort = Value
        End Set
    End Property
#End Region

End Class

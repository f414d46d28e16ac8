''' <summary>
''' Stores a serializable activity filter: Name is held as an ActivityFilterType enum, and Value is
''' kept as a plain string.
''' </summary>
<Serializable()> Public Class PTActivityFilter
    Inherits PTCustomView.FilterItemBase

    Public Enum ActivityFilterType
        Status
        ActionID
    End Enum

    Public Property Type As ActivityFilterType

    Public Overrides Property Name As String
        Get
            Return Type.ToString
        End Get
        Set(ByVal value As String)
            Dim NewType As ActivityFilterType
            ' Parsing ignores case, so "actionid" sets ActionID. An unrecognised name leaves Type
            ' unchanged, which is Status when no valid name has been set.
            If [Enum].TryParse(value, True, NewType) = True Then Type = NewType
        End Set
    End Property

    Dim m_szValue As String = ""
    Public Overrides Property Value As String
        Get
            Return m_szValue
        End Get
        Set(ByVal value As String)
            m_szValue = value
        End Set
    End Property
End Class

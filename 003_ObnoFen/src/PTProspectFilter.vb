' Describes one prospect filter as a kind from ProspectFilterType plus a text value, stored inside
' a custom view's filter XML.
Imports System.Xml.Serialization

<Serializable()> _
Public Class PTProspectFilter
    Inherits PTCustomView.FilterItemBase

    Public Enum ProspectFilterType
        RangeType = 0
        Range = 1
        LeadSource = 2
        LeadStatus = 3
        ReasonLost = 4
        Rating = 5
    End Enum

    Public Property Type As ProspectFilterType
    Private m_szValue As String = ""
    ''' <summary>
    ''' Name mirrors Type: reading gives the enum name, and setting parses case-insensitively, also
    ''' accepting numeric text such as "3"; text that does not parse leaves Type unchanged.
    ''' </summary>
    Public Overrides Property Name As String
        Get
            Return Type.ToString
        End Get
        Set(newValue As String)
            Dim filterType As ProspectFilterType
            If ProspectFilterType.TryParse(newValue, True, filterType) Then
                Me.Type = filterType
            End If
        End Set
    End Property

    Public Overrides Property Value As String
        Get
            Return m_szValue
        End Get
        Set(newValue As String)
            m_szValue = newValue
        End Set
    End Property

End Class

''' <summary>Address text of a customer or one of its locations, as AddressDisplay builds it.</summary>
Public Interface IAddressDisplay

    Enum AddressType
        E_Addr_Billing
        E_Addr_Location
        E_Addr_NameAndLoc
        E_Addr_Names
    End Enum

    Function AddressString(ByVal CustNo As String, ByVal LocNo As String, ByVal FormatType As AddressType) As Object

End Interface

' Dialog contract configured with a properties object and returning a Boolean.
Option Strict Off
Option Explicit On

Public Interface IExportMobileInventory
    Sub SetPropertiesObject(ByRef objProperties As ESCProperties)

    Function ShowDialog() As Boolean
    Sub Dispose()


End Interface

' Setup form shown in one call given an ESCProperties object.
Option Strict Off
Option Explicit On


Public Interface IPOSSetupForm
	Sub ShowForm(objProperties As ESCProperties)
End Interface

''' <summary>
''' Declares a startup form whose Show takes the properties object ByRef.
''' </summary>
Public Interface IStartupForm

	Sub Show(ByRef Prop As ESCProperties)
	
End Interface

' Label configuration dialog contract taking a connection and properties ByRef.
Option Strict Off
Option Explicit On

Public Interface ILabelConfigure

	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
	Sub SetProperties(ByRef Prop As ESCProperties)
	Sub ShowDialog()

End Interface

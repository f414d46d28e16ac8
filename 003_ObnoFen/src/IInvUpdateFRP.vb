' Form contract: SetProperties takes ESCProperties ByRef; ShowForm returns Boolean.
Option Strict Off
Option Explicit On

Public Interface IInvUpdateFRP

	Sub SetProperties(ByRef Prop As ESCProperties)

	Sub Dispose()

	Function ShowForm() As Boolean

End Interface

' Exposes only Dispose; nothing else is reachable through this interface.
Option Strict Off
Option Explicit On

Public Interface ILoadComponents

	Sub Dispose()

End Interface

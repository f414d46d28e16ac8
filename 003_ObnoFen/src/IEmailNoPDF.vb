' A single ShowDialog method with no arguments or result.
Option Strict Off
Option Explicit On
Public Interface IEmailNoPDF
	
	Sub ShowDialog()
End Interface

' Declares map form callbacks; only MapClickReturn carries data, a Name string.
Namespace MapPointFormEvents
Public Delegate Sub MapClickReturn(Name As String)
Public Delegate Sub MapResized()
Public Delegate Sub MapDontUpdateMobile()
Public Delegate Sub TogglePin()
Public Delegate Sub Closed()
End Namespace

' A single parameterless Collect method for implementers to provide.
Option Strict Off
Option Explicit On
Public Interface IGarbageCollect

    Sub Collect()

End Interface

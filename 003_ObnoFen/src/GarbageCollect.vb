''' <summary>
''' Forces an immediate full garbage collection through the IGarbageCollect interface whenever
''' Collect is called.
''' </summary>
Public Class GarbageCollect
    Implements IGarbageCollect

    Public Sub Collect() Implements IGarbageCollect.Collect
        GC.Collect()
    End Sub

End Class
